''' <summary>
''' A form or control whose data can be checked for changes and saved by the form that holds it
''' (FrmGenericListMain.SaveStandardDataForm, the edit and list forms).
''' </summary>
Public Interface ICAIRSDataForm
    ReadOnly Property HasChanges As Boolean
    Function SaveData() As Boolean
End Interface

''' <summary>
''' A form or control that shows the data of one record, loaded by its GUID.
''' </summary>
Public Interface IStandardReadOnlyDataForm
    Function LoadData(ByVal recordGuid As Guid) As Boolean
End Interface

''' <summary>
''' A form or control that loads one record's data by its GUID and saves its changes.
''' </summary>
Public Interface IStandardDataForm
    Inherits ICAIRSDataForm, IStandardReadOnlyDataForm
End Interface
