Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid

''' <summary>
''' The grid bound to a list of objects instead of a DataSet (e.g. the billing cycle plan's
''' binding lists): the load indicator before a load, the bound list, the standard look after the
''' data came, and editing by the user's privilege for the record's update action.
''' </summary>
Partial Public Class GridControl

    ''' <summary>Starts the grid's loading state: the last load error is cleared and the load indicator shows.</summary>
    Public Sub BeforeLoadData() Implements Unique.CoreBase.Binding.General.IBindingTarget.BeforeLoadData
        m_loadException = Nothing
        TurnOnWait()
    End Sub

    ''' <summary>
    ''' The object the grid shows (a list or binding list); setting it binds the grid to it and
    ''' drops the DataSet the grid held.
    ''' </summary>
    Public Property DataSource As Object Implements Unique.CoreBase.Binding.General.IBindingTarget.DataSource
        Get
            Return uGrid.DataSource
        End Get
        Set(value As Object)
            m_dataset = TryCast(value, DataSet)
            uGrid.DataSource = value
            m_dataInitialized = value IsNot Nothing
        End Set
    End Property

    ''' <summary>Gives the bound data the standard grid look (fonts, colours, column widths).</summary>
    Public Sub SetPropertiesAfterDataLoaded() Implements Unique.CoreBase.Binding.General.IBindingTarget.SetPropertiesAfterDataLoaded
        Displays.ApplyStandardGridAppearance(uGrid, AllowCustomGroupBy)
    End Sub

    ''' <summary>
    ''' Lets the user edit the cells only when the user may run the record's update action;
    ''' otherwise every band is read-only.
    ''' </summary>
    Public Sub SetEditabilityAfterDataLoaded(ByVal recordActions As Unique.CoreBase.ActionBase.IActionBasic) Implements Unique.CoreBase.Binding.General.IBindingTarget.SetEditabilityAfterDataLoaded
        SetEditabilityAfterDataLoaded(If(recordActions Is Nothing, Nothing, recordActions.UpdateKey))
    End Sub

    ''' <summary>The same, by the full key of the record's save action.</summary>
    Public Sub SetEditabilityAfterDataLoaded(ByVal fullSaveActionKey As String) Implements Unique.CoreBase.Binding.General.IBindingTarget.SetEditabilityAfterDataLoaded
        Dim mayEdit As Boolean = Not String.IsNullOrEmpty(fullSaveActionKey) AndAlso
            Unique.Framework.SystemSetting.Data.ApplicationData.Privileges.ActionAllowed(fullSaveActionKey)
        AllowUpdate = If(mayEdit, DefaultableBoolean.True, DefaultableBoolean.False)
        For Each band As UltraGridBand In uGrid.DisplayLayout.Bands
            For Each col As UltraGridColumn In band.Columns
                If Not mayEdit Then col.CellActivation = Activation.NoEdit
            Next
        Next
    End Sub

End Class
