' Builds UniqueRowManager objects for rows of one ZenleMexBand, which must be assigned through
' RelatedBand before either create method is called. Both paths go through the overridable
' CreateRowManagerObject, so a derived factory can supply a derived manager. For new rows it also
' creates a detached DataRow from the band's primary table and presets its GUID and, when the
' model state names one, a site GUID field.
Imports Infragistics.Win.UltraWinDataSource
Imports CAIRS.ControlUtilities.GridTreeController

Namespace ControlUtilities.GridTreeController
  Public Class UniqueRowManagerFactory

#Region " Members "

    Private m_relatedBand As ZenleMexBand

#End Region

    Public Overridable Function CreateRowManagerForNewRow(ByVal newRow As UltraDataRow) As UniqueRowManager

      Dim man As UniqueRowManager
      man = Me.CreateRowManagerObject(newRow)

      Dim dt As DataTable = Me.RelatedBand.PrimaryDataTable
      ' The setter snapshots the still-blank row, so the snapshot is retaken below once the
      ' defaults are in; otherwise the preset GUID alone would make HasChanges report True.
      man.RelatedDataRow = dt.NewRow

      If dt.Columns.Contains("GUID") Then
        man.RelatedDataRow.Item("GUID") = Guid.NewGuid
      End If

      ' If this is a group-added row, set the group's SITEGUID.
      With Me.RelatedBand.InitialModelState
        If .HashTable.Contains("SiteTree_RelatedSiteGuidField") AndAlso _
           .HashTable.Contains("SiteTree_Dataset") Then

          Dim strSiteGuidField As String = .HashTable("SiteTree_RelatedSiteGuidField").ToString
          Dim ds As DataSet = CType(.HashTable("SiteTree_Dataset"), Data.DataSet)
          Dim dt2 As DataTable = ds.Tables(0)
          ' The site value is copied only when the site dataset's first table has exactly one row;
          ' with none or several, the field stays unset.
          If dt2.Rows.Count = 1 Then
            man.RelatedDataRow(strSiteGuidField) = dt2.Rows(0).Item("ValueKEY")
          End If
        End If
      End With


      ' Remember the value that has been set so far as the initial value,
      ' to enable change closure
      man.RememberCurrentValuesAsInitialValues()

      Return man

    End Function

    Public Overridable Function CreateRowManagerForExistingRow(ByVal existingRow As UltraDataRow, _
                                              ByVal relatedDataRow As DataRow) As UniqueRowManager

      Dim man As UniqueRowManager
      man = Me.CreateRowManagerObject(existingRow)
      man.RelatedDataRow = relatedDataRow

      Return man

    End Function

#Region "Methods"

    Protected Overridable Function CreateRowManagerObject(ByVal relatedUltraDataRow As UltraDataRow) As UniqueRowManager
      Return New UniqueRowManager(Me.RelatedBand, relatedUltraDataRow)
    End Function

#End Region

#Region "Properties"

    Public Property RelatedBand() As ZenleMexBand
      Get
        Return m_relatedBand
      End Get
      Set(ByVal Value As ZenleMexBand)
        m_relatedBand = Value
      End Set
    End Property

#End Region

  End Class
End Namespace
