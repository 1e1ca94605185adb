Imports Newtonsoft.Json
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary

''' <summary>
''' Holds a set of UInt32 as ranges in a SortedList keyed by range start. The value is the range
''' end, or Nothing for a single number. Adding 1, 2, 3 and 7 stores {1→3, 7→Nothing}.
''' </summary>
Public Class NumberRange

    ''' <summary>
    ''' Created by the first Add. Keys ascend, and Add merges neighbours so no two ranges touch
    ''' or overlap.
    ''' </summary>
    Private m_NumberRangeSortedList As SortedList

    ''' <summary>
    ''' Add a new number to the Number range. 
    ''' </summary>
    ''' <param name="p_num"></param>
    ''' <remarks></remarks>
    Public Sub Add(ByVal p_num As UInt32)
        If m_NumberRangeSortedList Is Nothing Then _
            m_NumberRangeSortedList = New SortedList

        ' -1 means p_num lies below every range start. Otherwise index is the last range
        ' starting at or below p_num.
        Dim index As Integer = GetIndex(p_num)
        If index = -1 Then
            ' For the first item inserted, simply add it to the collection.
            If m_NumberRangeSortedList.Count > 0 AndAlso _
                m_NumberRangeSortedList.Keys(0) = p_num + 1 Then
                ' Merge the range.
                m_NumberRangeSortedList.Add(p_num, GetRangeEnd(0))
                ' p_num now sits at index 0, so the old first range is at index 1. {5→9} plus
                ' 4 gives {4→9}.
                m_NumberRangeSortedList.RemoveAt(1)
            Else
                m_NumberRangeSortedList.Add(p_num, Nothing)
            End If

        Else
            ' These are boxed UInt32 values, so the comparisons and +1 below are late-bound.
            Dim num As Object = m_NumberRangeSortedList.Keys(index)
            Dim rangeEnd As Object = GetRangeEnd(index)

            ' 1. Check whether the new number is already existing within a range.
            '    If so, then simply return.
            If num <= p_num AndAlso p_num <= rangeEnd Then Return

            If index = m_NumberRangeSortedList.Count - 1 Then
                ' The index points to the last item in the list.
                If rangeEnd + 1 = p_num Then
                    ' Extend the range.
                    m_NumberRangeSortedList(num) = p_num
                Else
                    ' Add new item to the number range.
                    m_NumberRangeSortedList.Add(p_num, Nothing)
                End If
            Else

                ' The number-range has more than one range.
                Dim r_nextNum As Object = m_NumberRangeSortedList.Keys(index + 1)
                Dim r_nextRangeEnd = GetRangeEnd(index + 1)
                ' Filling a gap of one joins both ranges: {1→3, 5→8} plus 4 gives {1→8}.
                If rangeEnd + 1 = p_num Then
                    ' An existing range is to be extended.
                    If p_num + 1 = r_nextNum Then
                        ' The new item connects to the next range.
                        m_NumberRangeSortedList(num) = r_nextRangeEnd
                        m_NumberRangeSortedList.Remove(r_nextNum)
                    Else
                        ' Just extend the range.
                        m_NumberRangeSortedList(num) = p_num
                    End If
                Else
                    ' No existing range is to be extended.
                    If r_nextNum = p_num + 1 Then
                        ' We can extend the range.
                        m_NumberRangeSortedList.Add(p_num, r_nextRangeEnd)
                        ' The next range now starts at p_num: {1→3, 10→12} plus 9 gives {1→3,
                        ' 9→12}.
                        m_NumberRangeSortedList.Remove(r_nextNum)
                    Else
                        ' Simply add a new item to the collection since no existing range can be extended.
                        m_NumberRangeSortedList.Add(p_num, Nothing)
                    End If
                End If
            End If
        End If

    End Sub

    Private Function GetIndex(ByVal p_num As UInt32) As Integer
        ' BinarySearch returns the bitwise complement of the insertion point when the key is
        ' missing. Keys {5, 20} and p_num 12 give Not 1, and (Not (Not 1)) - 1 = 0, the range
        ' starting at 5. p_num 3 gives -1.
        Dim index As Integer = ArrayList.Adapter(m_NumberRangeSortedList.GetKeyList).BinarySearch(p_num)
        If index < 0 Then index = (Not index) - 1
        Return index
    End Function

    ''' <summary>
    ''' Get the end of the range. If no range exists, returns the given element.
    ''' </summary>
    ''' <param name="index"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetRangeEnd(ByVal index As Integer) As Object
        ' Nothing marks a single-number range, whose end equals its start.
        Dim l_rangeEnd As Object = m_NumberRangeSortedList.GetByIndex(index)
        If l_rangeEnd Is Nothing Then l_rangeEnd = m_NumberRangeSortedList.Keys(index)
        Return l_rangeEnd
    End Function

    ''' <summary>
    ''' Convert the Number-Range into a list of unique values.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ToList() As List(Of UInt32)
        ' Output is ascending, with one entry per stored number. Needs at least one Add, since
        ' the SortedList is created there.
        ToList = New List(Of UInt32)
        Dim l_dict As IDictionaryEnumerator = m_NumberRangeSortedList.GetEnumerator
        While l_dict.MoveNext
            Dim validPair As Object = l_dict.Current
            Dim rangeEnd As UInt32
            If validPair.Value Is Nothing Then
                ' A single item (no range) is referenced by the dictionary.
                rangeEnd = validPair.key
            Else
                rangeEnd = validPair.value
            End If
            For i As UInt64 = validPair.Key To rangeEnd
                ToList.Add(CUInt(i))
            Next

        End While
    End Function

    ''' <summary>
    ''' Returns <c>true</c> if the container holds any numbers, <c>false</c> otherwise.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Any() As Boolean
        ' Returns False before the first Add, when no SortedList exists yet.
        Return m_NumberRangeSortedList IsNot Nothing AndAlso m_NumberRangeSortedList.Count > 0
    End Function

    ''' <summary>
    ''' Debug routine.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Debug_GetRange() As String
        Dim retr As String = ""
        For Each num In m_NumberRangeSortedList.Keys
            retr &= ",[" & num & "," & m_NumberRangeSortedList(num) & "]"
        Next
        ' Substring(1) drops the leading comma, so this needs at least one range.
        Return retr.Substring(1)
    End Function

    ''' <summary>
    ''' DEBUG-ONLY function to to asses the size of the dictionary when serialized.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub DebugPrint()
        Debug.Print("--------------------------------------------------------------")
        Dim l_dict As IDictionaryEnumerator = m_NumberRangeSortedList.GetEnumerator
        While l_dict.MoveNext
            Dim v = l_dict.Current

            Debug.Print(v.Key & ControlChars.Tab & v.Value)
        End While

        Dim lst As List(Of UInt32) = ToList()
        Dim flat As String = ""
        For Each l As UInt32 In lst
            flat &= "," & l
        Next
        flat = "[" & flat.Substring(1) & "]"
        Debug.Print("Flat list: ")
        Debug.Print(flat)

        ' Dump to a binary format.
        Try
            Dim ms As New MemoryStream
            Dim bf As New BinaryFormatter
            ' This only measures the serialized size. Any failure is printed, not thrown.
            bf.Serialize(ms, m_NumberRangeSortedList)
            Debug.Print("Size: " & ms.Length)
        Catch ex As Exception
            Debug.Print("Exception while attempting to estimate size: {0}", ex.ToString)
        End Try

    End Sub

End Class
