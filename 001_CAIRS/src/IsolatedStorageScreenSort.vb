' Keeps a saved sort clause for each screen in a dictionary that StorageManager persists to the
' file SortScreen.bin. The constructor loads the dictionary when the file exists. Append and
' RemoveKeyFromLocalStorage change it and rewrite the whole file at once. Keys are built by
' SortKeyParams.Key, which joins the form name, the action key and any optional parts with
' hyphens.
Imports Unique.Utilities
Imports System.IO.IsolatedStorage
Imports System.Runtime.Serialization.Formatters.Binary
<Serializable()> Public Class DataForScreenSort
    Private m_OrderByClause As String

    Public Sub New()
    End Sub

    Public Sub New(ByVal OrderByClause As String)
        Me.m_OrderByClause = OrderByClause
    End Sub

    Public Property OrderByClause() As String
        Get
            Return m_OrderByClause
        End Get

        Set(ByVal Value As String)
            m_OrderByClause = Value
        End Set
    End Property
End Class

Public Class IsolatedStorageScreenSort

    ''' <summary>
    ''' Maps a sort key string to its saved clause.
    ''' </summary>
    Private m_dictStorage As Dictionary(Of String, DataForScreenSort)
    Private Const m_strFilePath As String = "SortScreen.bin"
    Private Const m_dataTableName As String = "SortScreen"

    Public Sub New()
        Try
            ' The empty dictionary is created before loading, so a missing file or a failed read
            ' still leaves a usable store.
            m_dictStorage = New Dictionary(Of String, DataForScreenSort)
            Using storage As New ControlUtilities.Storage.StorageManager(m_strFilePath)
                If (storage.FileExists) Then
                    m_dictStorage = CType(storage.DeserializeFromFile, Dictionary(Of String, DataForScreenSort))
                End If
            End Using
        Catch exp As Exception
            ' Load errors are swallowed; the message is only shown in debug mode.
            If (Main.DebugMode) Then
                DisplayMessage.ShowMessage("Failed to load the default sort order values:  " & exp.ToString(), MsgBoxStyle.OkOnly, Nothing)
            End If
        End Try
    End Sub

    Public Sub Append(ByVal key As String, ByVal OrderByClause As String)
        ' The Item setter adds a new key or overwrites an existing one, so saving a key twice
        ' keeps only the latest clause.
        Me.m_dictStorage.Item(key) = New DataForScreenSort(OrderByClause)
        CommitStorage()
    End Sub

    Public Function GetDataForScreenSort(ByVal key As String) As DataForScreenSort
        ' An unknown key returns Nothing.
        GetDataForScreenSort = Nothing
        If (Me.m_dictStorage.ContainsKey(key)) Then
            GetDataForScreenSort = Me.m_dictStorage.Item(key)
        End If
    End Function

    Public Sub CommitStorage()
        Using storage As New ControlUtilities.Storage.StorageManager(m_strFilePath)
            storage.SerializeToFile(Me.m_dictStorage)
        End Using
    End Sub

    Public Function UseSortScreenLocalStorage() As Boolean
        ' Local sort storage is reported as enabled in every case.
        Return True
    End Function

    Public Sub RemoveKeyFromLocalStorage(ByVal key As String)
        ' The file is rewritten only when the key actually existed.
        If (Me.m_dictStorage.ContainsKey(key)) Then
            Me.m_dictStorage.Remove(key)
            CommitStorage()
        End If
    End Sub

    Public Class SortKeyParams
        Public ActionKey, FormName, GroupKey, SortSubKey, ReportKey As String

        ''' <summary>
        ''' Only ActionKey and the grid's form name are filled in; the other parts stay Nothing, so
        ''' Key leaves them out until a caller sets them.
        ''' </summary>
        Public Shared Function GetSortKeyParameters(ByVal p_modelState As Unique.Utilities.ModelState, ByVal theGrid As Infragistics.Win.UltraWinGrid.UltraGrid) As SortKeyParams
            Dim oSortKeyParameters As New CAIRS.IsolatedStorageScreenSort.SortKeyParams()
            oSortKeyParameters.ActionKey = p_modelState.ActionKey
            oSortKeyParameters.FormName = theGrid.FindForm.Name
            Return oSortKeyParameters
        End Function

        Public Function Key() As String
            ' Empty or Nothing parts are skipped along with their hyphen. For example, form
            ' "OrdersForm", action "List", no GroupKey and SortSubKey "A" give
            ' "OrdersForm-List-A".
            Dim strResult As String = Me.FormName & "-" & Me.ActionKey

            If (Not String.IsNullOrEmpty(Me.GroupKey)) Then
                strResult &= "-" & Me.GroupKey
            End If

            If (Not String.IsNullOrEmpty(Me.SortSubKey)) Then
                strResult &= "-" & Me.SortSubKey
            End If
            If (Not String.IsNullOrEmpty(Me.ReportKey)) Then
                strResult &= "-" & Me.ReportKey
            End If
            Return strResult
        End Function

    End Class

End Class
