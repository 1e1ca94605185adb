' Provides date-range arithmetic for any range type R that exposes StartDate, an optional EndDate
' and Copy, treating a missing EndDate as open-ended. The overlap, containment and reversal checks
' are handed to the non-generic RangeManager, while the list operations here build on them.
' DetermineOverlapType is the core: the removal and clipping methods branch on its five cases to
' build trimmed copies. The merge and overlap logic works in whole days: ranges are continuous
' when one ends the day before the next starts.
Imports System.Runtime.CompilerServices
Imports Unique.Utilities

Namespace DateRange


    ''' <summary>
    ''' R must be creatable with New so that GetCommonRange and TranslateRangeList can build fresh
    ''' ranges.
    ''' </summary>
    Public Class RangeManager(Of R As {IDateRange(Of R), New})
        Public Overloads Function InRange(ByVal testRange As R, ByVal testDate As DateTime) As Boolean
            Return RangeManager.InRange(Of R)(testRange, testDate)
        End Function

        Public Overloads Function RangeOverlaps(ByVal firstRange As R, ByVal secondRange As R) As Boolean
            Return RangeManager.RangeOverlaps(Of R, R)(firstRange, secondRange)
        End Function

        Public Overloads Function ReverseRange(ByVal range As R) As R
            Return RangeManager.ReverseRange(Of R)(range)
        End Function

        ''' <summary>
        ''' Continuity means no gap day: an end of Jan 31 and a start of Feb 1 gives True, while a
        ''' start of Feb 2 gives False. An open-ended first range cannot precede anything, so it
        ''' throws instead of returning False.
        ''' </summary>
        Public Function RangesAreContinuous(ByVal firstRange As R, ByVal secondRange As R) As Boolean
            If Not firstRange.EndDate.HasValue Then
                Throw New ApplicationException("A range that preceeds another range must have an end date.  Billing ranges are not valid.")
            ElseIf DateAdd(DateInterval.Day, 1, firstRange.EndDate.Value) = secondRange.StartDate Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Expects lstRaw in date order, since only each range and the one kept before it are
        ''' compared. For example, [Jan 1–Jan 31, Feb 1–Feb 28, Mar 5–Mar 10] becomes [Jan 1–Feb 28,
        ''' Mar 5–Mar 10]. An open-ended range followed by another range reaches the throw in
        ''' RangesAreContinuous.
        ''' </summary>
        Public Function CompressContinuousRangesInList(ByVal lstRaw As List(Of R)) As List(Of R)
            Dim lstFinal As New List(Of R)
            Dim prevRange As R = Nothing


            For Each range As R In lstRaw
                ' On a merge, prevRange stays the kept range, so a run of three or more continuous
                ' ranges folds into one.
                If prevRange IsNot Nothing AndAlso RangesAreContinuous(prevRange, range) Then
                    ' Billing ranges always have no end date and are at the end of the date ranges.  If any are adjacent, they cannot be combined.
                    prevRange.EndDate = range.EndDate
                Else
                    lstFinal.Add(range)
                    prevRange = range
                End If
            Next

            Return lstFinal
        End Function

        ''' <summary>
        ''' Uses the later start and the earlier end. A missing end is treated as unbounded, so the
        ''' other range's end wins, and the result is open-ended only when both inputs are.
        ''' </summary>
        Public Function GetCommonRange(ByVal firstRange As R, ByVal secondRange As R) As R
            Dim retVal As R = New R
            retVal.StartDate = DateTimeManip.MaxDate(firstRange.StartDate, secondRange.StartDate)

            If firstRange.EndDate IsNot Nothing AndAlso secondRange.EndDate IsNot Nothing Then
                retVal.EndDate = DateTimeManip.MinDate(firstRange.EndDate.Value, secondRange.EndDate.Value)
            ElseIf firstRange.EndDate IsNot Nothing Then
                retVal.EndDate = firstRange.EndDate
            ElseIf secondRange.EndDate IsNot Nothing Then
                retVal.EndDate = secondRange.EndDate
            Else
                retVal.EndDate = Nothing
            End If

            Return retVal
        End Function


        ''' <summary>
        ''' With nothing to remove, the master list is returned as given and unsorted. Otherwise
        ''' each removal is applied to the output of the one before, and the result is sorted by
        ''' start date.
        ''' </summary>
        Public Function RemoveRangeListFromMasterRangeList(ByVal lstMaster As List(Of R), ByVal lstRemove As List(Of R)) As List(Of R)
            If ListHelper.IsEmpty(lstRemove) Then
                Return lstMaster
            Else
                For Each removeRange As R In lstRemove
                    lstMaster = RemoveSingleRangeFromMasterRangeList(lstMaster, removeRange)
                Next

                Return SortRangeList(lstMaster)
            End If
        End Function

        ''' <summary>
        ''' A null master gives an empty list. The remove range is normalized first, so a backwards
        ''' range still removes the right days.
        ''' </summary>
        Public Function RemoveSingleRangeFromMasterRangeList(ByVal lstMaster As List(Of R), ByVal removeRange As R) As List(Of R)
            If lstMaster Is Nothing Then
                Return New List(Of R)
            End If

            removeRange = RangeManager.AdjustRangeIfBackwards(Of R)(removeRange)
            Dim lstFinal As New List(Of R)(lstMaster.Count)

            For Each masterRange As R In lstMaster
                Dim otype As OverlapType = DetermineOverlapType(masterRange, removeRange)
                Select Case otype
                    Case OverlapType.None
                        lstFinal.Add(masterRange)

                    Case OverlapType.Start_Overlaps
                        lstFinal.Add(RemoveRangeListFromMasterRangeList_ReturnNewRangeForStartOverlap(masterRange, removeRange))

                    Case OverlapType.End_Overlaps
                        lstFinal.Add(RemoveRangeListFromMasterRangeList_ReturnNewRangeForEndOverlap(masterRange, removeRange))

                    ' The removed span sits inside the master range, so two pieces remain. For
                    ' example, removing Jan 10–Jan 15 from Jan 1–Jan 31 leaves Jan 16–Jan 31 and
                    ' Jan 1–Jan 9.
                    Case OverlapType.Contained_In_Range
                        lstFinal.Add(RemoveRangeListFromMasterRangeList_ReturnNewRangeForStartOverlap(masterRange, removeRange))
                        lstFinal.Add(RemoveRangeListFromMasterRangeList_ReturnNewRangeForEndOverlap(masterRange, removeRange))

                    Case OverlapType.Total_Overlap
                        'do not add because we are removing the dates from the master range.
                    Case Else
                        Throw New Exceptions.EnumNotImplementedException(otype.ToString)
                End Select
            Next

            Return lstFinal
        End Function

        ''' <summary>
        ''' Builds a new R for each item, copying only the two dates, so no other data of S carries
        ''' over.
        ''' </summary>
        Public Function TranslateRangeList(Of S As IDateRange)(ByVal lstOld As List(Of S)) As List(Of R)
            Dim lstFinal As New List(Of R)
            For Each itmOld As S In lstOld
                Dim mR As New R
                mR.StartDate = itmOld.StartDate
                mR.EndDate = itmOld.EndDate
                lstFinal.Add(mR)
            Next

            Return lstFinal
        End Function

        ''' <summary>
        ''' Clips each master range to includeRange. Masters that are fully inside are kept as the
        ''' same item, and ones with no overlap are dropped.
        ''' </summary>
        Public Function RemoveDatesOutsideOfRangeFromList(ByVal lstMaster As List(Of R), ByVal includeRange As R) As List(Of R)
            includeRange = RangeManager.AdjustRangeIfBackwards(Of R)(includeRange)
            Dim lstFinal As New List(Of R)
            For Each mstrRng As R In lstMaster
                Select Case DetermineOverlapType(mstrRng, includeRange)
                    Case OverlapType.None
                        'do nothing because this range of dates is to be removed
                    Case OverlapType.Contained_In_Range
                        'shortens the range of the masterRange
                        Dim newRange As R = mstrRng.Copy()
                        newRange.StartDate = includeRange.StartDate
                        newRange.EndDate = includeRange.EndDate
                        lstFinal.Add(newRange)

                    Case OverlapType.End_Overlaps
                        Dim newRange As R = mstrRng.Copy
                        newRange.StartDate = includeRange.StartDate
                        newRange.EndDate = mstrRng.EndDate
                        lstFinal.Add(newRange)

                    Case OverlapType.Start_Overlaps
                        Dim newRange As R = mstrRng.Copy
                        newRange.StartDate = mstrRng.StartDate
                        newRange.EndDate = includeRange.EndDate
                        lstFinal.Add(newRange)

                    Case OverlapType.Total_Overlap
                        lstFinal.Add(mstrRng)

                End Select
            Next

            Return lstFinal
        End Function

#Region "RangeCombine Functions"

        ''' <summary>
        ''' Reached only for Start_Overlaps or Contained_In_Range, and both require the remove range
        ''' to have an end date. That makes EndDate.Value available here.
        ''' </summary>
        Public Function RemoveRangeListFromMasterRangeList_ReturnNewRangeForStartOverlap(ByVal masterRange As R, ByVal removeRange As R) As R
            'returns a gapdate that represents when the Master range does not have the StartDate as a member and removes the remaining dates
            Dim newRange As R = masterRange.Copy
            newRange.StartDate = DateAdd(DateInterval.Day, 1, removeRange.EndDate.Value)
            newRange.EndDate = masterRange.EndDate

            Return newRange
        End Function

        ''' <summary>
        ''' The kept part ends the day before the removal starts, and any open end of the master is
        ''' preserved.
        ''' </summary>
        Public Function RemoveRangeListFromMasterRangeList_ReturnNewRangeForEndOverlap(ByVal masterRange As R, ByVal removeRange As R) As R
            'returns a gapdate that represents when the Master range does not have the EndDate as a member and removes the remaining dates
            Dim newRange As R = masterRange.Copy
            newRange.StartDate = masterRange.StartDate
            newRange.EndDate = DateAdd(DateInterval.Day, -1, removeRange.StartDate)

            Return newRange
        End Function

#End Region

        ''' <summary>
        ''' Two flags record whether compareRange reaches back over the master's start and forward
        ''' over its end. Both set means Total_Overlap, one set means Start_Overlaps or
        ''' End_Overlaps, and neither means compareRange sits strictly inside the master.
        ''' </summary>
        Public Function DetermineOverlapType(ByVal masterRange As R, ByVal compareRange As R) As OverlapType
            If Not RangeOverlaps(masterRange, compareRange) Then
                Return OverlapType.None
            Else
                Dim beStartOverCoversMstr As Boolean = (compareRange.StartDate <= masterRange.StartDate)
                ' An open-ended compare range always covers the end. A bounded compare range never
                ' covers an open-ended master. For example, master Jan 1–Jan 31 with compare Jan
                ' 15–open gives False/True, which is End_Overlaps.
                Dim beEndCoversMstrEnd As Boolean = (If(compareRange.EndDate.HasValue, (masterRange.EndDate.HasValue AndAlso compareRange.EndDate.Value >= masterRange.EndDate.Value), True))

                If beStartOverCoversMstr AndAlso beEndCoversMstrEnd Then
                    Return OverlapType.Total_Overlap
                ElseIf beStartOverCoversMstr Then
                    Return OverlapType.Start_Overlaps
                ElseIf beEndCoversMstrEnd Then
                    Return OverlapType.End_Overlaps
                Else
                    Return OverlapType.Contained_In_Range
                End If
            End If
        End Function


        ''' <summary>
        ''' OrderBy is a stable sort into a new list, so ranges with equal starts keep their order
        ''' and lstRange itself is not changed.
        ''' </summary>
        Public Function SortRangeList(ByVal lstRange As List(Of R)) As List(Of R)
            '.NET 3.5 syntax for sorting a List of R records by StartDate
            Dim sortedList As IOrderedEnumerable(Of R) = lstRange.OrderBy(Function(range) range.StartDate)
            Return sortedList.ToList
        End Function

        ''' <summary>
        ''' Returns True at the first range that holds checkDate.
        ''' </summary>
        Public Function RangeListContainsDate(ByVal lstRange As List(Of R), ByVal checkDate As DateTime) As Boolean
            For Each singleRange As R In lstRange
                If RangeContainsDate(singleRange, checkDate) Then
                    Return True
                End If
            Next

            Return False
        End Function

        ''' <summary>
        ''' Both ends are inclusive, and a missing end date matches any date from the start on. The
        ''' comparison includes time of day, so an end of Jan 31 00:00 excludes Jan 31 10:00.
        ''' </summary>
        Public Function RangeContainsDate(ByVal singleRange As R, ByVal checkDate As DateTime) As Boolean
            If singleRange.StartDate > checkDate Then
                Return False
            ElseIf Not singleRange.EndDate.HasValue Then
                Return True
            ElseIf singleRange.EndDate.Value < checkDate Then
                Return False
            Else
                Return True
            End If
        End Function

        ''' <summary>
        ''' Returns every matching range in list order, and an empty list when none match.
        ''' </summary>
        Public Function FindRangesContainingDate(ByVal lstRange As List(Of R), ByVal checkDate As DateTime) As List(Of R)
            Dim retVal As New List(Of R)
            For Each itm As R In lstRange
                If RangeContainsDate(itm, checkDate) Then
                    retVal.Add(itm)
                End If
            Next

            Return retVal
        End Function


    End Class


End Namespace
