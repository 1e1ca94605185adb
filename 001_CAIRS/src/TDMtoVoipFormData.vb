''' <summary>
''' Holds the source and target switch values, an association set and four boolean option flags as
''' plain settable properties with no logic.
''' </summary>
Public Class TdmToVoipFormData
    Property FromSwitch As String
    Property FromNumber As String
    Property ToSwitchName As String
    Property ToSwitchNumber As String
    Property AssociationSet As String
    Property UpdateExistingSet As Boolean
    Property CopyBillingInfo As Boolean
    Property MoveEquipmentInfo As Boolean
    Property MoveFacilitiesinfo As Boolean
End Class
