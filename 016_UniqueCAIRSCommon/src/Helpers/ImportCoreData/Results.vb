' Wraps a results table for core-data import, where each row pairs the data being imported with a
' description of the action taken on it. Column positions for the two fields are cached once a
' table is attached, and the two string properties read and write the current row through those
' positions. NewRow adds a finished row in one call. It takes DefaultDataToImportForNewRow, which
' the caller sets beforehand, together with the action text it is given.
Imports Unique.CoreBase.DataHelpers

Namespace Helpers.ImportCoreData
    Public Class Results
        Inherits TableHelperBase(Of Schema.ImportCoreDataResults)

#Region "Constructors"

        Public Sub New(ByVal p_sch As Schema.ImportCoreDataResults, ByVal dt As DataTable)
            MyBase.New(p_sch, dt)
        End Sub

        Public Sub New(ByVal dt As DataTable)
            MyBase.New(dt)
        End Sub

        Public Sub New(ByVal dsMain As DataSet)
            MyBase.new(dsMain)
        End Sub
        Public Sub New()
            MyBase.new()
        End Sub

#End Region

#Region "Positions"
        ''' <summary>
        ''' Ordinals of the Data_To_Import and Action_Performed columns, so the accessors index the
        ''' row by integer and not by name.
        ''' </summary>
        Private m_posDataToImport As Integer
        Private m_posActionPerformed As Integer
        ''' <summary>
        ''' This field should be populated prior to executing NewRow
        ''' </summary>
        ''' <remarks></remarks>
        Public DefaultDataToImportForNewRow As String

        ''' <summary>
        ''' Resolves both column names through the schema into positions; the property accessors
        ''' below depend on these being set for the current table.
        ''' </summary>
        Protected Overrides Sub AfterTableInitialized()
            m_posDataToImport = Me.GetColumnPosition(Me.SchemaRef.Fn(Schema.ImportCoreDataResults.Fields.Data_To_Import))
            m_posActionPerformed = Me.GetColumnPosition(Me.SchemaRef.Fn(Schema.ImportCoreDataResults.Fields.Action_Performed))
        End Sub
#End Region

        Public Property DataToImport() As String
            Get
                ' DBNull is returned as String.Empty, so callers never see a null; an empty value
                ' and a missing value read back the same.
                If m_drCurrent.IsNull(m_posDataToImport) Then
                    Return String.Empty
                Else
                    Return m_drCurrent(m_posDataToImport).ToString
                End If
            End Get
            Set(ByVal Value As String)
                ' In Visual Basic, Nothing compares equal to String.Empty, so both Nothing and ""
                ' are stored as DBNull and not as an empty string.
                If Value = String.Empty Then
                    m_drCurrent(m_posDataToImport) = System.DBNull.Value
                Else
                    m_drCurrent(m_posDataToImport) = Value
                End If
            End Set
        End Property
        Public Property ActionPerformed() As String
            Get
                If m_drCurrent.IsNull(m_posActionPerformed) Then
                    Return String.Empty
                Else
                    Return m_drCurrent(m_posActionPerformed).ToString
                End If
            End Get
            Set(ByVal Value As String)
                If Value = String.Empty Then
                    m_drCurrent(m_posActionPerformed) = System.DBNull.Value
                Else
                    m_drCurrent(m_posActionPerformed) = Value
                End If
            End Set
        End Property

        ''' <summary>
        ''' Order matters: the base NewRow creates the current row, both fields are filled on it,
        ''' and only then is it added to the table. If DefaultDataToImportForNewRow was never set,
        ''' it is Nothing and the column is stored as DBNull.
        ''' </summary>
        Public Overloads Sub NewRow(ByVal p_actionPerformed As String)
            MyBase.NewRow()
            Me.DataToImport = Me.DefaultDataToImportForNewRow
            Me.ActionPerformed = p_actionPerformed
            Me.AddCurrentRow()
        End Sub

    End Class

End Namespace
