Namespace Schema
    ''' <summary>
    ''' Result states of a SwitchSyncLog_EWSD request row that the sync service still has to pick up
    ''' (018 SwitchSync reads rows whose SyncStatus is NULL, Inprogress or Resync). SyncStatus holds
    ''' DTO.Table.SwitchRequest.ProcessStatus values, so Inprogress is its InProcess value; Resync has
    ''' no ProcessStatus twin and takes the next value ProcessStatus does not use.
    ''' </summary>
    Public Enum dsSyncLogResult As Byte
        Inprogress = 2
        Resync = 17
    End Enum
End Namespace
