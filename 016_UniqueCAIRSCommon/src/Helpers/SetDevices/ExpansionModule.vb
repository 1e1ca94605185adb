' Defines the import helper for the expansion module table. It identifies a row by the pair of
' expansion module and switch type, and a GUID column lets rows be matched by identity. It reports
' the expansion module GUID column of SetTypeBySwitchType as the place where these rows appear
' elsewhere. New result rows default to the expansion module value of the current row.
Imports System.Data
Imports Unique.CoreBase.DataHelpers
Imports Unique.CAIRS.APIBase
Imports Unique.CAIRS.Common.Schema


Namespace Helpers.SetDevices
    Public Class ExpansionModule
        Inherits ImportCoreDataTableHelperBase(Of Schema.ExpansionModule)

#Region "Constructors"
        Public Sub New(ByVal dsMain As DataSet)
            MyBase.New(dsMain)
        End Sub
#End Region

#Region "Positions"

        Protected Overrides Sub AfterTableInitialized()
            ' With no table attached, the method returns early and m_posGUID keeps its earlier
            ' value, which is 0 unless it was already set.
            If m_dtData Is Nothing Then Return

            m_posGUID = Me.GetColumnPosition(Me.SchemaRef.Fn(Schema.ExpansionModule.Fields.GUID))
        End Sub

#End Region
        Public Overrides ReadOnly Property AffectedTableFields() As TableField()
            Get
                ' New schema instances are created only to read the table name and field name;
                ' each call returns a fresh one-element array.
                Return New TableField() {New TableField((New Schema.SetTypeBySwitchType).TableName, _
                                                        (New Schema.SetTypeBySwitchType).Fn(Schema.SetTypeBySwitchType.Fields.ExpansionModuleGUID))}
            End Get
        End Property

        Public Overrides ReadOnly Property HelperResultsDefaultDataToImportForNewRow() As String
            Get
                ' Read from the current row and converted to String, so a current row must be set
                ' first.
                Return Me.CurrentRow(Me.SchemaRef.Fn(Schema.ExpansionModule.Fields.Expansion_Module))
            End Get
        End Property
        Public Overrides ReadOnly Property KeyFields() As String()
            Get
                ' Each call returns a new two-element array; this order fixes the order of the
                ' composite dictionary key and of the message lines.
                Return New String() {Me.SchemaRef.Fn(Schema.ExpansionModule.Fields.Expansion_Module), _
                                    Me.SchemaRef.Fn(Schema.ExpansionModule.Fields.Switch_Type)}
            End Get
        End Property
    End Class
End Namespace
