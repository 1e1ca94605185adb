' Import helpers for four switch-feature tables, each bound to one table of a shared DataSet
' through the generic import base class. Each helper finds its GUID column position once the base
' has bound the table, names its composite key columns, lists the columns in other tables that
' point at its rows, and builds a readable comma-separated label for the current row.
' SwitchFeatureCode reads the SwitchFeature table of the same DataSet to name a code by its
' feature. SwitchFeatureCodeCustomField drives a private SwitchFeatureCode helper to prefix its
' own label, so those lookups need the related tables loaded in that DataSet.
Imports System.Data
Imports System.Windows.Forms
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.Utilities.GlobalCode

Namespace Helpers.Features
#Region "SwitchSoftwareLoad"
''' <summary>
''' Summary description for SwitchSoftwareLoad.
''' </summary>
Public Class SwitchSoftwareLoad

    Inherits ImportCoreDataTableHelperBase(Of CAIRS.Common.Schema.SwitchSoftwareLoad)

#Region " Constructors & Initializers "

    ''' <summary>
    ''' Hands the DataSet to the base class, which binds the SwitchSoftwareLoad table from it.
    ''' </summary>
    Public Sub New(ByVal dsMain As DataSet)
        MyBase.New(dsMain)
    End Sub

    ''' <summary>
    ''' A new schema object is built on each read only to get the association table's name and its
    ''' Software_Load_GUID column name; the single entry tells the base class which foreign column
    ''' refers to this table's rows.
    ''' </summary>
    Public Overrides ReadOnly Property [AffectedTableFields]() As TableField()
        Get
            Dim SwitchFeatureSoftwareAssociationTableSchema As New CAIRS.Common.Schema.SwitchFeatureSoftwareAssociation
            Dim dataFieldList As TableField() = {New TableField(SwitchFeatureSoftwareAssociationTableSchema.TableName, SwitchFeatureSoftwareAssociationTableSchema.Fn(CAIRS.Common.Schema.SwitchFeatureSoftwareAssociation.Fields.Software_Load_GUID))}
            Return dataFieldList
        End Get
    End Property

    ''' <summary>
    ''' Override function to handle the after initialization procedure
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub AfterTableInitialized()

        ' No table was bound from the DataSet, so there is no column to locate and m_posGUID keeps
        ' its earlier value.
        If (m_dtData Is Nothing = True) Then
            Exit Sub            'Return
        End If

        'Get the GUID column position
        m_posGUID = GetColumnPosition(SchemaRef.Fn(CAIRS.Common.Schema.SwitchSoftwareLoad.Fields.GUID))

    End Sub

#End Region ' Constructors & Initializers

    Public Overrides ReadOnly Property [HelperResultsDefaultDataToImportForNewRow]() As String
        Get
            ' Label of the current row as "switch type name, software load": a row with load "L7"
            ' whose Switch_Type names member T gives "T, L7". Convert.ToString turns a DBNull load
            ' into empty text.
            Return SwitchType & ", " & Convert.ToString(CurrentRow.Item(SchemaRef.Fn(CAIRS.Common.Schema.SwitchSoftwareLoad.Fields.Software_Load)))
        End Get
    End Property

    Public Overrides ReadOnly Property [KeyFields]() As String()
        Get
            ' The key is the pair of load and switch type, so two rows with the same load name but
            ' different switch types count as different keys.
            Return {SchemaRef.Fn(CAIRS.Common.Schema.SwitchSoftwareLoad.Fields.Software_Load), SchemaRef.Fn(CAIRS.Common.Schema.SwitchSoftwareLoad.Fields.Switch_Type)}
        End Get
    End Property

    ReadOnly Property SwitchType As String
        Get
            ' Maps the stored Switch_Type value to its enum member name. The value must be the
            ' enum or its underlying type, and a number with no member gives Nothing, which
            ' concatenates as empty text in the label.
            Return System.Enum.GetName(GetType(DTO.Table.Switch.SwitchType), CurrentRow.Item(SchemaRef.Fn(CAIRS.Common.Schema.SwitchSoftwareLoad.Fields.Switch_Type)))
        End Get
    End Property
End Class
#End Region 'SwitchSoftwareLoad

'''<summary>
'''Represents a class to handle a SwitchFeature table.
'''</summary>
Public Class SwitchFeature
    Inherits ImportCoreDataTableHelperBase(Of CAIRS.Common.Schema.SwitchFeature)

    Public Sub New(ByVal dsMain As DataSet)
        MyBase.New(dsMain)
    End Sub

#Region " Constructors & Initializers "

    ''' <summary>
    ''' Handles the after initialized event
    ''' </summary>
    Protected Overrides Sub AfterTableInitialized()

        ' Same guard as the other helpers: without a bound table the column position is not looked
        ' up.
        If (m_dtData Is Nothing = True) Then
            Exit Sub            'Return
        End If
        'Get the Guid column position 
        m_posGUID = GetColumnPosition(SchemaRef.Fn(CAIRS.Common.Schema.SwitchFeature.Fields.GUID))

    End Sub

#End Region 'Constructors & Initializers

    Public Overrides ReadOnly Property [HelperResultsDefaultDataToImportForNewRow]() As String
        Get
            ' The label is the feature name alone, with DBNull shown as empty text.
            Return Convert.ToString(CurrentRow.Item(SchemaRef.Fn(CAIRS.Common.Schema.SwitchFeature.Fields.Feature_Name)))

        End Get
    End Property

    Public Overrides ReadOnly Property [AffectedTableFields]() As TableField()
        Get
            ' Here the names are given as text: the literal table name and the enum member name of
            ' Feature_GUID. They must match the real table and column names in the DataSet.
            Dim dataFieldList As TableField() = {New TableField("SwitchFeatureCode", Unique.CAIRS.Common.Schema.SwitchFeatureCode.Fields.Feature_GUID.ToString)}
            Return dataFieldList
        End Get
    End Property

    Public Overrides ReadOnly Property [KeyFields]() As String()
        Get
            ' Feature_Name alone is the key, so two features with the same name count as the same
            ' key.
            Return {SchemaRef.Fn(CAIRS.Common.Schema.SwitchFeature.Fields.Feature_Name)}
        End Get
    End Property

    ''' <summary>Gets or sets the dict of manufactured codes keyed by the feature name</summary>
    Public Property FeatureNameToManufactureFeatureName As Dictionary(Of String, String)

    ''' <summary>
    ''' Rebuilds FeatureNameToManufactureFeatureName from the SwitchFeature and SwitchFeatureCode
    ''' tables of the DataSet. If either table is absent it returns before creating a new
    ''' dictionary, so the property keeps whatever it held before, which is Nothing on a fresh
    ''' helper.
    ''' </summary>
    Public Overrides Sub LoadAdditionalNamesDictionaries()

        Dim switchFeatureTable = dsMain.Tables("SwitchFeature")
        Dim codeTable = dsMain.Tables("SwitchFeatureCode")
        If switchFeatureTable Is Nothing OrElse codeTable Is Nothing Then Return

        FeatureNameToManufactureFeatureName = New Dictionary(Of String, String)

        ' Both tables are converted to DTO lists so the join below can compare typed GUID
        ' properties.
        Dim switchFeatures = CoreBase.DTO.Transfer.From.DataTable(Of DTO.Table.SwitchFeature.DTOBasic)(switchFeatureTable)
        Dim codes = CoreBase.DTO.Transfer.From.DataTable(Of DTO.Table.SwitchFeatureCode.DTOBasic)(codeTable)

        ' This is an inner join. A code whose FeatureGUID matches no feature, and a feature with
        ' no code, produce no pair.
        Dim qry = From code In codes
                  Join feat In switchFeatures On code.FeatureGUID Equals feat.GUID
                  Select New With {.FeatureName = feat.FeatureName, .ManufacturerFeatureName = code.ManufacturerFeatureName}

        For Each item In qry
            ' Indexer assignment is used instead of Add, so a feature with several codes does not
            ' throw. The last code in enumeration order wins: codes M1 then M2 for feature F leave
            ' F mapped to M2.
            FeatureNameToManufactureFeatureName(item.FeatureName) = item.ManufacturerFeatureName
        Next

    End Sub

End Class

''' <summary>
''' Summary description for SwitchFeatureCode.
''' </summary>
Public Class SwitchFeatureCode
    Inherits ImportCoreDataTableHelperBase(Of CAIRS.Common.Schema.SwitchFeatureCode)

    Public Sub New(ByVal dsMain As DataSet)
        MyBase.New(dsMain)
    End Sub

#Region " Constructors & Initializers "

    ''' <summary>
    ''' Override function to handle the after initialization procedure
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub AfterTableInitialized()

        If (m_dtData Is Nothing = True) Then
            Exit Sub            'Return
        End If

        'Get the GUID column position
        m_posGUID = GetColumnPosition(SchemaRef.Fn(CAIRS.Common.Schema.SwitchFeatureCode.Fields.GUID))

    End Sub

#End Region ' Constructors & Initializers
    Public Overrides ReadOnly Property [AffectedTableFields]() As TableField()
        Get
            Dim SwitchFeatureSoftwareAssociationTableSchema As New CAIRS.Common.Schema.SwitchFeatureSoftwareAssociation
            Dim SwitchFeatureDependencyTableSchema As New CAIRS.Common.Schema.SwitchFeatureDependency
            Dim SwitchFeatureCodeCustomFieldTableSchema As New CAIRS.Common.Schema.SwitchFeatureCodeCustomField
            ' Three tables point at a code row. SwitchFeatureDependency appears twice because both
            ' its CodeGuid and RequiredCodeGuid columns refer to code rows.
            Dim dataFieldList As TableField() = {New TableField(SwitchFeatureSoftwareAssociationTableSchema.TableName, SwitchFeatureSoftwareAssociationTableSchema.Fn(CAIRS.Common.Schema.SwitchFeatureSoftwareAssociation.Fields.Code_GUID)),
                                                          New TableField(SwitchFeatureDependencyTableSchema.TableName, SwitchFeatureDependencyTableSchema.Fn(CAIRS.Common.Schema.SwitchFeatureDependency.Fields.CodeGuid)),
                                                          New TableField(SwitchFeatureDependencyTableSchema.TableName, SwitchFeatureDependencyTableSchema.Fn(CAIRS.Common.Schema.SwitchFeatureDependency.Fields.RequiredCodeGuid)),
                                                          New TableField(SwitchFeatureCodeCustomFieldTableSchema.TableName, SwitchFeatureCodeCustomFieldTableSchema.Fn(CAIRS.Common.Schema.SwitchFeatureCodeCustomField.Fields.CodeGUID))}
            Return dataFieldList
        End Get
    End Property

    Public Overrides ReadOnly Property [HelperResultsDefaultDataToImportForNewRow]() As String
        Get
            ' The label joins the feature name, category name and switch type name, giving "F, C,
            ' T". FeatureName reads the SwitchFeature table, so that table must be in the DataSet.
            Return FeatureName & ", " & FeatureCategory & ", " & SwitchType
        End Get
    End Property

    ReadOnly Property FeatureName As String
        Get
            Dim switchFeatureSchema As New CAIRS.Common.Schema.SwitchFeature
            ' Finds the SwitchFeature row whose GUID equals this code's Feature_GUID with a quoted
            ' DataTable.Select filter, then takes its Feature_Name. With no matching row, indexing
            ' (0) into the empty result throws IndexOutOfRangeException.
            Return Convert.ToString(dsMain.Tables(switchFeatureSchema.TableName).Select(switchFeatureSchema.Fn(CAIRS.Common.Schema.SwitchFeature.Fields.GUID) & "='" & Convert.ToString(CurrentRow.Item(SchemaRef.Fn(CAIRS.Common.Schema.SwitchFeatureCode.Fields.Feature_GUID))) & "'")(0)(CAIRS.Common.Schema.SwitchFeature.Fields.Feature_Name.ToString))
        End Get
    End Property

    ReadOnly Property FeatureCategory As String
        Get
            ' Same enum-name rule as SwitchType: an undefined category number gives Nothing, which
            ' shows as empty text in the label.
            Return System.Enum.GetName(GetType(DTO.Table.SwitchFeatureCode.FeatureCategory), CurrentRow.Item(SchemaRef.Fn(CAIRS.Common.Schema.SwitchFeatureCode.Fields.Feature_Category)))
        End Get
    End Property

    ReadOnly Property SwitchType As String
        Get
            Return System.Enum.GetName(GetType(DTO.Table.Switch.SwitchType), CurrentRow.Item(SchemaRef.Fn(CAIRS.Common.Schema.SwitchFeatureCode.Fields.Switch_Type)))
        End Get
    End Property

    Public Overrides ReadOnly Property [KeyFields]() As String()
        Get
            ' The key is feature, category and switch type together, so one feature can have one
            ' code per category and switch type combination.
            Return {SchemaRef.Fn(CAIRS.Common.Schema.SwitchFeatureCode.Fields.Feature_GUID), SchemaRef.Fn(CAIRS.Common.Schema.SwitchFeatureCode.Fields.Feature_Category), SchemaRef.Fn(CAIRS.Common.Schema.SwitchFeatureCode.Fields.Switch_Type)}
        End Get
    End Property

End Class

''' <summary>
''' Summary description for SwitchFeatureCodeCustomField.
''' </summary>
Partial Public Class SwitchFeatureCodeCustomField
    Inherits ImportCoreDataTableHelperBase(Of CAIRS.Common.Schema.SwitchFeatureCodeCustomField)

    ''' <summary>
    ''' A second helper over the SwitchFeatureCode table of the same DataSet, used only to build
    ''' labels. Each label read moves its CurrentRow.
    ''' </summary>
    Private switchFeatureCodeHelperObj As SwitchFeatureCode

    Public Sub New(ByVal dsMain As DataSet)
        MyBase.New(dsMain)
        ' Built from the same DataSet, so it sees the same SwitchFeatureCode and SwitchFeature
        ' tables as this helper.
        switchFeatureCodeHelperObj = New SwitchFeatureCode(dsMain)
    End Sub


#Region " Constructors & Initializers "

    ''' <summary>
    ''' Override function to handle the after initialization procedure
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub AfterTableInitialized()

        If (m_dtData Is Nothing = True) Then
            Exit Sub            'Return
        End If

        'Get the GUID column position
        m_posGUID = GetColumnPosition(SchemaRef.Fn(CAIRS.Common.Schema.SwitchFeatureCodeCustomField.Fields.GUID))

    End Sub

#End Region ' Constructors & Initializers

    Public Overrides ReadOnly Property [HelperResultsDefaultDataToImportForNewRow]() As String
        Get
            ' Points the code helper at the code row matching this row's CodeGUID, taking the
            ' first match; an unmatched CodeGUID throws on (0). The filter's column name is taken
            ' from this table's schema. This changes the shared helper's CurrentRow as a side
            ' effect.
            switchFeatureCodeHelperObj.CurrentRow = switchFeatureCodeHelperObj.Table.Select(SchemaRef.Fn(CAIRS.Common.Schema.SwitchFeatureCodeCustomField.Fields.GUID) & "='" & Convert.ToString(CurrentRow.Item(SchemaRef.Fn(CAIRS.Common.Schema.SwitchFeatureCodeCustomField.Fields.CodeGUID))) & "'")(0)
            ' The result is the code's own label plus the decision field name: code label "F, C,
            ' T" and field "D" give "F, C, T, D".
            Return switchFeatureCodeHelperObj.HelperResultsDefaultDataToImportForNewRow & ", " & Convert.ToString(CurrentRow.Item(SchemaRef.Fn(CAIRS.Common.Schema.SwitchFeatureCodeCustomField.Fields.Decision_Field_Name)))
        End Get
    End Property

    Public Overrides ReadOnly Property [AffectedTableFields]() As TableField()
        Get
            Dim schSwitchFeatureCodeCustomFieldList As New CAIRS.Common.Schema.SwitchFeatureCodeCustomFieldList()
            ' Only SwitchFeatureCodeCustomFieldList.CodeFieldGUID is named as referring to this
            ' table's rows.
            Dim dataFieldList As TableField() = {New TableField(schSwitchFeatureCodeCustomFieldList.TableName, schSwitchFeatureCodeCustomFieldList.Fn(CAIRS.Common.Schema.SwitchFeatureCodeCustomFieldList.Fields.CodeFieldGUID))}
            Return dataFieldList
        End Get
    End Property

    Public Overrides ReadOnly Property [KeyFields]() As String()
        Get
            ' The key is the code plus the decision field name, so each code can carry a given
            ' field name once.
            Return {SchemaRef.Fn(CAIRS.Common.Schema.SwitchFeatureCodeCustomField.Fields.CodeGUID), SchemaRef.Fn(CAIRS.Common.Schema.SwitchFeatureCodeCustomField.Fields.Decision_Field_Name)}
        End Get
    End Property

End Class

End Namespace
