' Edits the header record of a 411 interface template through the named Interface411 actions and
' reports unsaved changes from its details control only.
Option Strict Off
Option Explicit On 

Public Class Frm411TemplateDetails
    Inherits FrmGenericEditDetails

#Region " Windows Form Designer generated code "

#End Region

#Region " Constructors "


    Public Sub New(ByVal deleteFunction As FrmGenericEditDetails.DeleteRecordDelegate)
        ' Begin-insert, insert, select and update action names go to the base class; deletion uses
        ' the caller's delegate.
        Call MyBase.New("Interface411.INSERT.BEGIN", "Interface411.INSERT", "Interface411.SELECT", "Interface411.UPDATE", deleteFunction, False)
        InitializeComponent()

        ' Map local grid object to base class one
        amcDetails = amcSubFormDerived

    End Sub

#End Region

#Region " Edit Details "

    Private m_Template411GUID As Guid

    ''' <summary>
    ''' Only stores the loaded template's GUID; it never vetoes the load.
    ''' </summary>
    Protected Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As System.Guid) As Boolean
        ' Save the GUID
        m_Template411GUID = detailRecordGuid
        Return True
    End Function

    Public Overrides ReadOnly Property HasChanges() As Boolean
        Get
            Return amcDetails.HasChanges
        End Get
    End Property

#End Region

End Class
