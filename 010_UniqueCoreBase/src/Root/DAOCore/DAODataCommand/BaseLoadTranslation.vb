Imports Unique.CoreBase.DTO
Imports Unique.Utilities

Namespace Root.DAOCore.DAODataCommand

  ''' <summary>
  ''' Provides functionality to automate loading a set of Translation DTO based
  '''   on the result of a previous load
  ''' </summary>
  ''' <typeparam name="SourceDTOType">The DTO being loaded in the SOurce query</typeparam>
  ''' <typeparam name="TranslationDTOType">The DTO to load to translate the source.</typeparam>
  ''' <remarks>
  ''' For example, assume you do a load query on EntityDTO where the name begins with "A".
  '''   this will return a list of "Entity" DTO.
  ''' For each EntityDTO you may want to translate the EntityTypeGuid into a BaseStandardEntityTypeDTO.
  ''' </remarks>
  Public Class BaseLoadTranslation(Of SourceDTOType As {IDTOBase, New}, TranslationDTOType As {IDTOBase, New})
    Inherits BaseCommandManager

    ''' <summary>
    ''' Each constructor creates the single-record load command with this command's manager and
    ''' connection; later changes reach it in AfterConnectionSet.
    ''' </summary>
    Public Sub New()
      InitProperties()
    End Sub

    Public Sub New(ByVal e As ArgsBaseDataCommand)
      MyBase.New(e)
      InitProperties()
    End Sub

    Public Sub New(ByVal cnx As IConnectionManager)
      MyBase.New(cnx)
      InitProperties()
    End Sub

    Public Sub New(ByVal manager As IDAOManager)
      MyBase.New(manager)
      InitProperties()
    End Sub

    Private Sub InitProperties()
      InitProperties_InitCommands()
    End Sub

    Private Sub InitProperties_InitCommands()
      m_cmdLoadSingle = New StandardLoadSingle(Of TranslationDTOType)(BaseDataCommandArgs, Nothing)
    End Sub

    ''' <summary>
    ''' Runs the translation loads on the same connection manager as this command. Without this, the
    ''' inner command would have no connection of its own.
    ''' </summary>
    Protected Overrides Sub AfterConnectionSet()
      m_cmdLoadSingle.ConnectionManager = ConnectionManager
    End Sub

    Protected Overrides Sub DoDispose()
      ObjectHelper.DisposeExistingObject(m_cmdLoadSingle)
      m_cmdLoadSingle = Nothing
    End Sub

    Public Function LoadTranslation(lst As IEnumerable(Of SourceDTOType),
                                    FuncGetGuid As GetGuidToTranslate) As IDictionary(Of Guid, TranslationDTOType)
      Dim result As New Dictionary(Of Guid, TranslationDTOType)
      LoadTranslation(lst, FuncGetGuid, result)
      Return result
    End Function

    ''' <summary>
    ''' The caller supplies the dictionary, so several source lists can share one cache. For
    ''' example, 10 sources that point at 3 distinct Guids cost at most 3 loads.
    ''' </summary>
    Public Sub LoadTranslation(lst As IEnumerable(Of SourceDTOType),
                               FuncGetGuid As GetGuidToTranslate,
                               dictResults As IDictionary(Of Guid, TranslationDTOType)
                               )

      Dim translationDTO As TranslationDTOType = Nothing
      For Each sourceDTO As SourceDTOType In lst
        Dim GuidToTranslate As Guid = FuncGetGuid(sourceDTO)

        ' Guid.Empty means the source points at nothing. A Guid already in the dictionary is never
        ' reloaded or overwritten.
        If GuidToTranslate = Guid.Empty OrElse dictResults.ContainsKey(GuidToTranslate) Then
          Continue For
        End If

        ' The entry is added only when the load succeeds, so a Guid that is not found has no key
        ' and is tried again on the next call.
        If m_cmdLoadSingle.TryLoadDataByGuid(GuidToTranslate, translationDTO) Then
          dictResults(GuidToTranslate) = translationDTO
        End If
      Next

    End Sub

    Public Function TryLoadSingleTranslation(ByVal sourceDTO As SourceDTOType,
      ByRef result As TranslationDTOType, ByVal FuncGetGuid As GetGuidToTranslate) As Boolean

      Dim GuidToTranslate As Guid = FuncGetGuid(sourceDTO)

      ' An empty Guid skips the query. Falling out of the function returns the Boolean default,
      ' False.
      If GuidToTranslate <> Guid.Empty AndAlso
        m_cmdLoadSingle.TryLoadDataByGuid(GuidToTranslate, result) Then
        Return True
      End If

    End Function

    ''' <summary>
    ''' Return Guid.Empty when the source has nothing to translate.
    ''' </summary>
    Public Delegate Function GetGuidToTranslate(ByVal dtoObject As SourceDTOType) As Guid

    Private m_cmdLoadSingle As StandardLoadSingle(Of TranslationDTOType)

  End Class

End Namespace
