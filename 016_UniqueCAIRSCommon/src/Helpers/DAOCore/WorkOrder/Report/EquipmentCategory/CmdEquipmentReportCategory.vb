' Loads every equipment report category row once, in the constructor, and indexes it two ways: by
' a unique translated display name, and by IncludedData type and then GUID. Rows of type All are
' split into a One_Time_Cost_Only entry and a Quantity_Only entry, so the per-type index only ever
' holds those two types. GetValuesToInclude reads that index, and nothing refreshes it after
' construction.
Imports IncludedData = Unique.DTO.Table.EquipmentReportCategory.IncludedData
Imports Unique.CoreBase.Exceptions
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports System.Data
Imports Unique.CoreBase.Root.DAOCore
Imports System.Collections.Generic
Imports System.Linq

Namespace Helpers.DAOCore.WorkOrder.Report.EquipmentCategory

    Class CmdEquipmentReportCategory
        Inherits DataLoaderAllRecords(Of Unique.CAIRS.Common.Schema.EquipmentReportCategory)


        Public Sub New()
            InitializeCategoryList()
        End Sub

        ''' <summary>
        ''' Keys are translated names with _Cost or _Quantity appended, made unique by
        ''' InitializeCategoryList_GetUniqueName.
        ''' </summary>
        Private m_dictAllByName As Dictionary(Of String, EquipmentReportCategoryValue)
        Private m_lstTypeByGuid As Dictionary(Of IncludedData, Dictionary(Of Guid, EquipmentReportCategoryValue))

        Private Sub InitializeCategoryList()
            m_dictAllByName = New Dictionary(Of String, EquipmentReportCategoryValue)
            m_lstTypeByGuid = New Dictionary(Of IncludedData, Dictionary(Of Guid, EquipmentReportCategoryValue))

            Dim _posGuid As Integer
            Dim _posReportCategory As Integer
            Dim _posPostfix As Integer

            ' Column ordinals are looked up once, so each row is read by position. DirectCast and
            ' CByte throw on a DBNull cell, so a null GUID, category or Included_Data value stops
            ' the whole load.
            Using _dt As DataTable = LoadTable()
                _posGuid = _dt.Columns(Sch.Fn(Schema.EquipmentReportCategory.Fields.GUID)).Ordinal
                _posReportCategory = _dt.Columns(Sch.Fn(Schema.EquipmentReportCategory.Fields.Report_Category)).Ordinal
                _posPostfix = _dt.Columns(Sch.Fn(Schema.EquipmentReportCategory.Fields.Included_Data)).Ordinal

                For Each _dr As DataRow In _dt.Rows
                    Dim _value As New EquipmentReportCategoryValue

                    _value.GUID = DirectCast(_dr(_posGuid), Guid)
                    ' Any value other than the three handled members reaches Case Else and throws
                    ' EnumNotImplementedException.
                    _value.IncludedData = CType(CByte(_dr(_posPostfix)), IncludedData)
                    _value.ReportCategory = DirectCast(_dr(_posReportCategory), String)

                    Select Case _value.IncludedData
                        Case IncludedData.All
                            'Handle both Cost and Quantity for "All" types
                            _value.IncludedData = IncludedData.One_Time_Cost_Only
                            InitializeCategoryList_AddItem(_value, "_Cost")

                            '_Value is shared so make a clone
                            _value = _value.Clone
                            _value.IncludedData = IncludedData.Quantity_Only
                            InitializeCategoryList_AddItem(_value, "_Quantity")

                        Case IncludedData.One_Time_Cost_Only
                            InitializeCategoryList_AddItem(_value, "_Cost")
                        Case IncludedData.Quantity_Only
                            InitializeCategoryList_AddItem(_value, "_Quantity")
                        Case Else
                            Throw New EnumNotImplementedException(_value.IncludedData.ToString)
                    End Select
                Next
            End Using

        End Sub

        ''' <summary>
        ''' Sets TranslatedName to the final, possibly renumbered name, so the item carries the key
        ''' actually used. A second row with the same GUID and type makes Dictionary.Add throw.
        ''' </summary>
        Private Sub InitializeCategoryList_AddItem(item As EquipmentReportCategoryValue, suffix As String)
            Dim _name As String = item.GetTranslatedReportCategoryName & suffix

            If m_dictAllByName.ContainsKey(_name) Then
                _name = InitializeCategoryList_GetUniqueName(_name)
            End If
            item.TranslatedName = _name

            m_dictAllByName.Add(_name, item)
            Dim _byType As Dictionary(Of Guid, EquipmentReportCategoryValue) = GetDictionaryByGuid(item.IncludedData)
            _byType.Add(item.GUID, item)

        End Sub

        Private Function GetDictionaryByGuid(includeType As IncludedData) As Dictionary(Of Guid, EquipmentReportCategoryValue)
            Dim _retval As Dictionary(Of Guid, EquipmentReportCategoryValue) = Nothing
            If Not m_lstTypeByGuid.TryGetValue(includeType, _retval) Then
                _retval = New Dictionary(Of Guid, EquipmentReportCategoryValue)
                m_lstTypeByGuid.Add(includeType, _retval)
            End If
            Return _retval
        End Function

        ''' <summary>
        ''' Appends 0, 1, 2 and so on up to 9999 and returns the first free name. If Pump_Cost and
        ''' Pump_Cost0 are taken, Pump_Cost1 is returned. After 10,000 taken names it appends a GUID
        ''' without hyphens instead.
        ''' </summary>
        Private Function InitializeCategoryList_GetUniqueName(newName As String) As String
            For i As Integer = 0 To 9999
                Dim _proposed As String = newName & i.ToString
                If Not m_dictAllByName.ContainsKey(_proposed) Then
                    Return _proposed
                End If
            Next
            Return newName & Replace(Guid.NewGuid().ToString, "-", String.Empty)
        End Function

        ''' <summary>
        ''' Returns a new list, so callers may change it without touching the index. Asking for All
        ''' gives an empty list, because All rows were stored under the two split types, and the
        ''' call also adds an empty dictionary for All.
        ''' </summary>
        Public Function GetValuesToInclude(includedData As IncludedData) As List(Of EquipmentReportCategoryValue)
            Dim _retval As List(Of EquipmentReportCategoryValue) = New List(Of EquipmentReportCategoryValue)

            Dim _dict As Dictionary(Of Guid, EquipmentReportCategoryValue) = GetDictionaryByGuid(includedData)
            For Each _value As KeyValuePair(Of Guid, EquipmentReportCategoryValue) In _dict
                _retval.Add(_value.Value)
            Next

            Return _retval
        End Function

    End Class

End Namespace
