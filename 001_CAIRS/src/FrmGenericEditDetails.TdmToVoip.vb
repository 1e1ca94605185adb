Imports Unique.Utilities
Imports Unique.SwitchAPI.Foundation.Switch.TdmToVoipConversion

' The members of FrmGenericEditDetails (region "Tdm To Voip Logic") that name the TDM to VoIP
' conversion classes of 021 (TdmToVoipBase, AssociationSet), which no part holds yet; they stand
' here, unchanged, so the base of the detail forms compiles without them. Only the Cisco and AS5300
' detail forms use them.
Partial Public Class FrmGenericEditDetails

    Protected Sub LoadInitialNonSwitchRelatedValuesForTdmToVoip(ByVal tdmToVoipDetails As TdmToVoipBase)
        'load assignment data
        If tdmToVoipDetails.UpdateAssignmentRecord Then
            'record existing assignment guid - this is a flag that have assignment was updated
            'done here to make sure on load and not in the AfterLoad
            If tdmToVoipDetails.UpdateExistingSet Then
                m_OldAssignmentGuid = GuidHelper.ObjectToGuid(ModelState.HashTable("AssignmentGUID"))
            End If

            'reset guid to the appropriate guid
            ModelState.HashTable("AssignmentGUID") = tdmToVoipDetails.TdmData.Assignment.GUID
        End If

        'manually load tdm data into voip form
        If tdmToVoipDetails.CopyAccountingInfo AndAlso tdmToVoipDetails.VoipNumberDiffThanTdm Then
            '**AccntData**
            'determine if accnt data to load
            SaveTdmToVoipAccounting = True
            SetAccountingAndEquipmentInformationMessagesForTdmToVoip()
        End If

    End Sub

    Protected Sub LoadLinkedAssociationSetOnNewVoIPBuild(ByVal switchGuid As Guid, assocAction As String)
        Dim AddGenericAssociationModelState As New ModelState(assocAction)
        AddGenericAssociationModelState.HashTable("GUID") = switchGuid
        ' This is a synchronous transfer without an owner form. The result is read back from the
        ' same model state.
        WinController.TransferControl(AddGenericAssociationModelState)
        ' Without a DTOList nothing is mapped. A list of any other type makes the CType throw.
        If AddGenericAssociationModelState.HashTable("DTOList") IsNot Nothing Then
            'dto classes
            Dim assocCol = CType(AddGenericAssociationModelState.HashTable("DTOList"), List(Of Unique.[Lib].Model.Display.TDMToVoipAssociationItem))

            HandleAutoPopNewVoipSetFromAssocationSet(New AssociationSet() With {.AssociationItems = assocCol, .SpreadsheetLookupItems = Nothing}, switchGuid)
        End If

    End Sub

    ''' <summary>
    ''' Overridden by inherited forms to map an association set onto a new VoIP set.
    ''' </summary>
    ''' <remarks></remarks>
    Friend Overridable Sub HandleAutoPopNewVoipSetFromAssocationSet(ByVal assocProj As AssociationSet, ByVal switchGuid As Guid)

    End Sub

End Class
