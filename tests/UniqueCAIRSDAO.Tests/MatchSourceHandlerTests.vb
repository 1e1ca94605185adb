' Imports a match source from JSON, reads it back as a view model, saves an edit and loads raw
' collected records, each by dispatching a MatchSource key. Import fills the SourceJson template
' with fresh GUIDs and a name and returns the GUID the handler reports. SelectSource loads that
' source and returns the MatchSourceViewModel left under CustomDTOValue. Run dispatches and fails
' the test on any exception recorded on the ModelState. The update test chains all three: import,
' select, edit the model, save through CreateSaveModel, then select again.
Imports Unique.Framework.Collect
Imports Unique.Utilities
Imports WindowsServiceController

''' <summary>
''' The match source handler brought into the build (MatchSource.vb): a file's match source imported
''' and read back, an edit saved with its deleted pattern removed, and the raw records loaded for the
''' editor, each through the in-process dispatcher.
''' </summary>
Public Class MatchSourceHandlerTests
    Implements IClassFixture(Of DaoTestDatabase)

    Private ReadOnly m_db As DaoTestDatabase

    ''' <summary>A file's match source: two patterns (the first with a line, its criteria and a field), linked as a disjointed record; SOURCE, PAT1, PAT2 and LINE stand for their GUIDs, NAME for its name.</summary>
    Private Const SourceJson As String = "{""Source"":{""GUID"":""SOURCE"",""MatchSourceName"":""NAME"",""DestinationTable"":""CollectRawRecord""}," &
        """Patterns"":[{""Pattern"":{""GUID"":""PAT1"",""PatternName"":""P1"",""MatchPatternOrder"":1},""Lines"":[{""Line"":{""GUID"":""LINE"",""LineIdentifierName"":""L1"",""LineSortOrder"":1}," &
        """Criteria"":[{""MatchPosition"":1,""MatchSearchType"":""="",""MatchValue"":""A"",""MatchSortOrder"":1}]}]," &
        """Fields"":[{""MatchPatternLineGUID"":""LINE"",""TableName"":""CollectRawRecord"",""FieldName"":""Collected_Data"",""FieldStartPosition"":1,""DataLength"":5,""FieldSortOrder"":1}]}," &
        "{""Pattern"":{""GUID"":""PAT2"",""PatternName"":""P2"",""MatchPatternOrder"":2}}]," &
        """DisjointedRecords"":[{""ParentMatchPatternGUID"":""PAT1"",""ChildMatchPatternGUID"":""PAT2"",""ParentTableName"":""CollectRawRecord"",""ParentFieldName"":""Collected_Data"",""ChildTableName"":""CollectRawRecord"",""ChildFieldName"":""Collected_Data""}]}"

    ''' <summary>
    ''' Unlike the list classes, no cached privilege session is cleared before the core manager is
    ''' installed.
    ''' </summary>
    Public Sub New(db As DaoTestDatabase)
        m_db = db
        Unique.CoreBase.Root.CoreManager.Value = New Unique.CoreBase.Root.BaseWebCoreManager With {.Memory = Unique.Utilities.BaseClass.WinMemoryGroup.Instance()}
        db.CreateTables("User_Main", "ProfileDisplayGroup", "UserProfileAssoc", "DisplayCustomization", "UserDisplayCustomization", "SystemSettings", "Site", "SitePath", "FieldCustomization", "CustomDropdownField", "UserBetaFeature", "Switch", "UserSettings",
                        "CollectSource", "CollectLocation", "CollectSession", "CollectBlock", "CollectRawRecord",
                        "MatchSource", "MatchPattern", "MatchPatternLine", "MatchPatternLineCriteria", "MatchPatternField", "MatchPatternIndirectField", "MatchPatternIndirectCriteria", "MatchDisjointedRecord", "CollectMatchAssoc", "SystemRecordReference", "SystemDataChange", "SystemDataChangeDetail")
    End Sub

    Private Shared Function Run(ms As ModelState) As ModelState
        WinServiceController.TransferControl(ms, True, False)
        ' A recorded exception fails here, before callers read outputs that may be missing.
        Assert.Null(ms.Exception)
        Return ms
    End Function

    Private Shared Function Import(name As String) As Guid
        Dim ms As New ModelState("MatchSource.INSERT.ImportJSON")
        ' Replace is case-sensitive, so only the upper-case placeholders change, not key names
        ' such as MatchSourceName or MatchPatternLineGUID. Each placeholder gets one new GUID at
        ' every place it appears, which keeps LINE in the line and the field, and PAT1/PAT2 in the
        ' patterns and the disjointed record, pointing at the same values.
        ms.HashTable(MatchJSONHelper.JsonDataKey) = SourceJson.Replace("SOURCE", Guid.NewGuid.ToString).Replace("NAME", name).Replace("PAT1", Guid.NewGuid.ToString).Replace("PAT2", Guid.NewGuid.ToString).Replace("LINE", Guid.NewGuid.ToString)
        ' ObjectToGuid converts whatever value the handler stored under GUID.
        Return GuidHelper.ObjectToGuid(Run(ms).HashTable("GUID"))
    End Function

    Private Shared Function SelectSource(id As Guid) As MatchSourceViewModel
        Dim ms As New ModelState("MatchSource.SELECT")
        ms.HashTable("GUID") = id
        Return DirectCast(Run(ms).HashTable("CustomDTOValue"), MatchSourceViewModel)
    End Function

    <Fact>
    Public Sub AnImportedSourceIsStoredUnderNewGuidsWithItsLinksKept()
        Dim id As Guid = Import("Imported")
        Dim source = SelectSource(id)

        Assert.Equal("Imported", source.MatchSourceName)
        ' The patterns come back in MatchPatternOrder, 1 then 2.
        Assert.Equal({"P1", "P2"}, source.PatternList.Select(Function(p) p.PatternName).ToArray())
        Dim p1 = source.PatternList(0)
        Assert.Equal("A", p1.LineList.Single().CriteriaList.Single().MatchValue)
        ' The field's line GUID equals the stored line's GUID, so the shared LINE link survived
        ' the import.
        Assert.Equal(p1.LineList.Single().DTO.GUID, p1.FieldList.Single().DTO.MatchPatternLineGUID)
        Dim link = source.DisjointedList.Single().DTO
        ' The disjointed record still points from the first pattern to the second, whatever GUIDs
        ' were stored.
        Assert.Equal(p1.DTO.GUID, link.ParentMatchPatternGUID)
        Assert.Equal(source.PatternList(1).DTO.GUID, link.ChildMatchPatternGUID)
    End Sub

    <Fact>
    Public Sub AnUpdateStoresTheEditAndDropsThePatternMarkedDeleted()
        Dim source = SelectSource(Import("Edited"))
        source.MatchSourceDescription = "changed"
        ' The disjointed record is marked deleted together with the second pattern, which it names
        ' as its child.
        source.DisjointedList.Single().IsDeleted = True
        source.PatternList(1).IsDeleted = True
        ' CreateSaveModel turns the edited view model into the ModelState that the save dispatch
        ' needs.
        Run(source.CreateSaveModel())

        Dim saved = SelectSource(source.RecordGUID)
        Assert.Equal("changed", saved.MatchSourceDescription)
        Assert.Equal("P1", saved.PatternList.Single().PatternName)
        ' The first pattern's field must survive the save.
        Assert.Single(saved.PatternList(0).FieldList)
        Assert.Empty(saved.DisjointedList)
    End Sub

    <Fact>
    Public Sub RawDataLoadsTheRecordsOfTheBlockFromTheOneNamedWithTheirSource()
        Dim collect As Guid = Guid.NewGuid, location As Guid = Guid.NewGuid, session As Guid = Guid.NewGuid, block As Guid = Guid.NewGuid, second As Guid = Guid.NewGuid
        ' Format slots: {0} collect source, {1} location, {2} session, {3} block, {4} second. The
        ' session ties the location to the source, and all three raw records sit in the block,
        ' with second as sequence 2.
        DaoTestDatabase.Execute(m_db.ConnectionString, String.Format(
            "INSERT INTO CollectLocation (GUID, Location_Computer_Name, Location_Date_Added, Location_Last_Start_Date, Location_Last_Check_In_Date) VALUES ('{1}', 'HOST', GETDATE(), GETDATE(), GETDATE());" &
            "INSERT INTO CollectSource (GUID, Collection_Source_Name) VALUES ('{0}', 'Raw source');" &
            "INSERT INTO CollectSession (GUID, CollectLocationGUID, CollectSourceGUID, Collection_Process_Name, Collection_Process_Version) VALUES ('{2}', '{1}', '{0}', 'P', '1');" &
            "INSERT INTO CollectBlock (GUID, CollectSessionGUID, Block_Sequence_Number) VALUES ('{3}', '{2}', 1);" &
            "INSERT INTO CollectRawRecord (GUID, CollectBlockGUID, Collect_Date, Collected_Data, Record_Sequence_Number) VALUES (NEWID(), '{3}', GETDATE(), 'ONE', 1), ('{4}', '{3}', GETDATE(), 'TWO', 2), (NEWID(), '{3}', GETDATE(), 'THREE', 3)",
            collect, location, session, block, second))

        Dim ms As New ModelState("MatchSource.LIST.LoadRawData")
        ' The key joins table and column with three underscores. Loading from second returns
        ' sequences 2 and 3 but not 1.
        ms.HashTable("CollectRawRecord___GUID") = second
        Run(ms)

        Dim rows = DirectCast(ms.HashTable("DataSet"), DataSet).Tables(0).Rows.Cast(Of DataRow)()
        Assert.Equal({"TWO", "THREE"}, rows.Select(Function(r) CStr(r("Collected_Data"))).ToArray())
        ' The handler also returns the source of the block's session as a CollectSource DTO, whose
        ' GUID is collect.
        Assert.Equal(collect, DirectCast(ms.HashTable("CollectSource"), Unique.DTO.Table.CollectSource.DTOBasic).GUID)
    End Sub

End Class
