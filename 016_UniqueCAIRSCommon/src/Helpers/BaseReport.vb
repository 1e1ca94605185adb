' Provides a base for report table helpers whose rows carry a GUID, report name and heading text,
' exposing those three cells of the current row as typed properties. Construction goes through
' TableHelperBase, which stores the table and calls the derived class's AfterTableInitialized. The
' cached ordinals here are filled only when a derived class calls
' AfterTableInitialized_SetBaseValues, and until then they stay 0.
Imports Unique.CAIRS.Common.Schema
Imports Unique.DTO.Table
Imports Unique.Utilities

Namespace Helpers

#Region " Class BaseReport "
    Public MustInherit Class BaseReport(Of S As {IClsDataDefinition, New})
        Inherits TableHelperBase(Of S)


#Region " Constructor/Initialization/Destructor "
        Protected Sub New(ByVal schRef As S, ByVal dtData As DataTable)
            'we must pass a valid schema - if schema is invalid - create table to scrape column info from a DLL
            MyBase.New(schRef, dtData)
        End Sub

        Protected Sub New(ByVal dtData As DataTable)
            MyBase.New(dtData)
        End Sub


        Protected Sub New(ByVal dsData As DataSet)
            MyBase.New(dsData)
        End Sub

        Protected Sub New()
        End Sub

        ''' <summary>
        ''' GetColumnPosition returns -1 for a column the table lacks, so the matching property
        ''' below would then index the row with -1 and throw.
        ''' </summary>
        Protected Sub AfterTableInitialized_SetBaseValues()

            Me.m_posGUID = Me.GetColumnPosition(DTO.Table.BaseReportTemplate.Fields.GUID.ToString)
            Me.m_posReportName = Me.GetColumnPosition(DTO.Table.BaseReportTemplate.Fields.Report_Name.ToString)
            Me.m_posHeadingText = Me.GetColumnPosition(DTO.Table.BaseReportTemplate.Fields.Heading_Text.ToString)

        End Sub

#End Region

#Region " Column Helpers For All Reports "


        Protected m_posGUID As Integer
        Protected m_posReportName As Integer
        Protected m_posHeadingText As Integer

        Public Property Guid() As System.Guid
            Get
                ' DirectCast needs the cell to hold a boxed Guid; a DBNull cell throws here.
                Return DirectCast(Me.m_drCurrent(Me.m_posGUID), System.Guid)
            End Get
            Set(ByVal value As System.Guid)
                Me.m_drCurrent(Me.m_posGUID) = value
            End Set
        End Property


        Public Property ReportName() As String
            Get
                ' DBNull renders as an empty string, so a null name reads back as empty.
                Return Me.m_drCurrent(Me.m_posReportName).ToString
            End Get
            Set(ByVal value As String)
                Me.m_drCurrent(Me.m_posReportName) = value
            End Set
        End Property

        Public Property HeadingText() As String
            Get
                Return Me.m_drCurrent(Me.m_posHeadingText).ToString
            End Get
            Set(ByVal value As String)
                Me.m_drCurrent(Me.m_posHeadingText) = value
            End Set
        End Property

#End Region

    End Class
#End Region

End Namespace
