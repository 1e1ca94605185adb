' Answers whether the current user may save, add, modify or delete, using action keys set by
' either constructor and checked against the application's privilege data through the default
' indexer. One constructor hands an existing action set to the base class, and the other takes the
' keys directly. A full-save grant covers add, modify and delete, so those three properties return
' True without consulting their own keys when it is allowed. A banner image is kept alongside for
' callers to read back.
Imports Unique.Utilities
Imports Unique.CAIRS.Common
Imports Unique.Utilities.SharedSubs

Namespace ControlUtilities.Generic
Public Class UniqueActionSet
    Inherits ActionSetBase

    Private m_ImageForBanner As System.Drawing.Image

    Public Sub New(ByVal basicActions As Unique.CoreBase.ActionBase.IActionBasic, Optional ByVal p_customCaption As String = Nothing)
        MyBase.New(basicActions)
        CustomCaption = p_customCaption
    End Sub

    Public Sub New(ByVal p_ListActionKey As String, Optional ByVal p_FullSaveActionKey As String = Nothing, Optional ByVal p_AddActionKey As String = Nothing, Optional ByVal p_ModifyActionKey As String = Nothing, Optional ByVal p_DeleteActionKey As String = Nothing, Optional ByVal p_customCaption As String = Nothing)
        ListActionKey = p_ListActionKey
        FullSaveActionKey = p_FullSaveActionKey
        AddActionKey = p_AddActionKey
        ModifyActionKey = p_ModifyActionKey
        DeleteActionKey = p_DeleteActionKey
        CustomCaption = p_customCaption
    End Sub

    Public ReadOnly Property AllowFullSaveAction() As Boolean
        Get
            Return Me(FullSaveActionKey)
        End Get
    End Property

    Public ReadOnly Property AllowAddNew() As Boolean
        Get
            ' Full save covers adding, so the add key is only looked up when full save is denied.
            If AllowFullSaveAction Then Return True
            Return Me(AddActionKey)
        End Get
    End Property

    Public ReadOnly Property AllowModify() As Boolean
        Get
            If AllowFullSaveAction Then Return True
            Return Me(ModifyActionKey)
        End Get
    End Property

    Public ReadOnly Property AllowDelete() As Boolean
        Get
            If AllowFullSaveAction Then Return True
            Return Me(DeleteActionKey)
        End Get
    End Property

    Protected Default ReadOnly Property ActionAllowed(ByVal actionKey As String) As Boolean
        Get
            ' A key left as Nothing, the optional constructor default, also equals String.Empty in
            ' Visual Basic, so unset keys count as not allowed instead of being looked up.
            If actionKey = String.Empty Then Return False

            Return Unique.Framework.SystemSetting.Data.ApplicationData.Privileges.ActionAllowed(actionKey)
        End Get
    End Property

    Public Property ImageForBanner() As System.Drawing.Image

        Get
            Return m_ImageForBanner
        End Get
        Set(ByVal Value As System.Drawing.Image)
            m_ImageForBanner = Value
        End Set
    End Property

End Class
End Namespace
