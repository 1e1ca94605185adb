' Wraps a number plan's main table and turns its directory number mask into grid masks and full
' numbers. Every read goes through FieldValue, which uses only the first row.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema

Public Class NumberPlanHelper
    Private m_dtNumberPlanMain As DataTable

    Public Sub New(ByVal dtNumberPlanMain As DataTable)
        m_dtNumberPlanMain = dtNumberPlanMain
    End Sub

    ''' <summary>
    ''' The display form turns each mask digit into #, so 01### becomes #####. The stored form keeps
    ''' the digits but puts a backslash before each 9 so the masked editor takes it as literal text,
    ''' so 9## becomes \9##.
    ''' </summary>
    Private ReadOnly Property DirectoryMask(ByVal formatForDisplay As Boolean) As String
        Get
            Dim mask As String = Me.FieldValue(NumberPlanMain.Fields.Directory_Number_Mask).ToString()

            If formatForDisplay Then
                Dim c As Char
                Dim maskChars() As Char = mask.ToCharArray

                For i As Integer = 0 To maskChars.Length - 1
                    c = maskChars(i)
                    If Char.IsDigit(c) Then
                        maskChars(i) = "#"c
                    End If
                Next

                'join up the individual characters back together
                mask = New String(maskChars)
            Else
                mask = mask.Replace("9", "\9")
            End If

            Return mask
        End Get
    End Property

    ''' <summary>
    ''' Raw data mode keeps literals and prompts out of the cell value, while display and clipboard
    ''' text include both.
    ''' </summary>
    Public Sub ApplyMaskToGridCol(ByVal gridCol As Infragistics.Win.UltraWinGrid.UltraGridColumn, Optional ByVal formatForDisplay As Boolean = True)
        With gridCol
            .MaskInput = Me.DirectoryMask(formatForDisplay)
            .MaskDataMode = Infragistics.Win.UltraWinMaskedEdit.MaskMode.Raw
            .MaskDisplayMode = Infragistics.Win.UltraWinMaskedEdit.MaskMode.IncludeBoth
            .MaskClipMode = Infragistics.Win.UltraWinMaskedEdit.MaskMode.IncludeBoth
        End With
    End Sub

    Public ReadOnly Property FieldValue(ByVal whichField As NumberPlanMain.Fields) As Object
        Get
            ' An empty table makes this throw.
            Return m_dtNumberPlanMain.Rows(0).Item(whichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' Fills the mask's # slots with raw characters in order, then keeps only the digits. Mask
    ''' 01### with raw 234 gives 01234. With raw 23 the last slot stays # and is dropped, giving
    ''' 0123, and any raw characters beyond the slots are ignored. An escaped \9 keeps its 9 while
    ''' the backslash is dropped.
    ''' </summary>
    Public Function ApplyNumbersInMaskToRawNumber(ByVal rawNumber As String) As String
        Dim fullMask As String = Me.DirectoryMask(False)
        Dim fullMaskChars() As Char = fullMask.ToCharArray
        Dim c As Char
        Dim rawChars() As Char = rawNumber.ToCharArray
        Dim rawIndex As Integer

        'Apply the number part of the mask to the raw number
        For i As Integer = 0 To fullMaskChars.Length - 1
            If rawIndex >= rawChars.Length Then
                Exit For 'reached end of the raw number. Unable to pad any further with mask values 
            Else
                c = fullMaskChars(i)
                If c = "#"c Then
                    'masked number - use raw number char
                    fullMaskChars(i) = rawChars(rawIndex)
                    rawIndex += 1
                End If
            End If
        Next

        'Extract all numbers from the number
        Dim returnBil As New System.Text.StringBuilder(fullMaskChars.Length)

        For i As Integer = 0 To fullMaskChars.Length - 1
            c = fullMaskChars(i)
            If Char.IsDigit(c) Then
                returnBil.Append(c)
            End If
        Next

        Return returnBil.ToString

    End Function


End Class
