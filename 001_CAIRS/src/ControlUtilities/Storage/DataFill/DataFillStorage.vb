Namespace ControlUtilities.Storage.DataFill
    ''' <summary>
    ''' Binary-serializable container for every page's fill settings. The constructor always creates
    ''' the dictionary, so a new file holds an empty one rather than Nothing.
    ''' </summary>
    <Serializable()> _
    Public Class DataFillFile
        ''' <summary>
        ''' The key is the page name
        ''' </summary>
        Public DictDisplayKey As Dictionary(Of String, DataFillDisplay)

        Public Sub New()
            DictDisplayKey = New Dictionary(Of String, DataFillDisplay)
        End Sub
    End Class

    <Serializable()> _
    Public Class DataFillDisplay
        Public LastFill As DataFillGroup
        ''' <summary>
        ''' Contains the default values for AutoFill (selected by the user in the AutoFillSelection screen)
        ''' </summary>
        Public DefaultFill As DataFillGroup
        ''' <summary>
        ''' Contains the custom fill groups, keyed by their names
        ''' </summary>
        Public CustomFill As Dictionary(Of String, DataFillGroup)

#Region "Enums"
        ''' <summary>
        ''' Stored as a Byte in AutomaticFillOption below: Off = 0, FromDefault = 1, FromLast = 2.
        ''' </summary>
        Enum AutomaticFillSetting As Byte
            Off = 0
            FromDefault
            FromLast
        End Enum
#End Region

        Public AutomaticFillOption As Byte

        ''' <summary>
        ''' Replaces any existing dictionary, so calling this on a loaded display drops its custom
        ''' groups.
        ''' </summary>
        Public Sub InitializeCustomFillDictionary()
            CustomFill = New Dictionary(Of String, DataFillGroup)
        End Sub

        ''' <summary>
        ''' Returns the custom group names in dictionary order, or an empty list when CustomFill was
        ''' never created.
        ''' </summary>
        Public Function ToList() As List(Of String)
            Dim lst = New List(Of String)

            If CustomFill IsNot Nothing Then
                For Each customGroup As KeyValuePair(Of String, DataFillGroup) In CustomFill
                    lst.Add(customGroup.Key)
                Next
            End If

            Return lst
        End Function

    End Class

    <Serializable()> _
    Public Class DataFillGroup
        Private m_dataFillFields As Dictionary(Of String, DataFillField)

        Public Sub New()
            m_dataFillFields = New Dictionary(Of String, DataFillField)
        End Sub

        Public ReadOnly Property DataFillFields As Dictionary(Of String, DataFillField)
            Get
                Return m_dataFillFields
            End Get
        End Property

    End Class

    <Serializable()> _
    Public Class DataFillField
        ''' <summary>
        ''' The value in the left column
        ''' </summary>
        Public FieldText As String

        ''' <summary>
        ''' The value in the right column
        ''' </summary>
        Public FieldValue As Object


    End Class

End Namespace
