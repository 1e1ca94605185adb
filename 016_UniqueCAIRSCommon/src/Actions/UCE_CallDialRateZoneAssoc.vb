' Defines three action groups, one for call dial-rate-zone associations and two for pricing. Each
' group states all six basic keys and returns them from its IActionBasic properties through Me,
' which here resolves to the group's constants. GetAllActions hands the group to
' AddBasicActionsToHashTable for the basic entries, and only the association group adds a
' sub-action on top. Unlike the call record groups, these return a non-Nothing SelectKey.
Option Explicit On
Option Strict Off

Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.DataAccessUtils.Action

Namespace Actions

   ''' <summary>
   ''' This group exposes all six basic keys, including Select and Update, plus one sub-action.
   ''' </summary>
   Public Class UCE_CallDialRateZoneAssoc
      Implements IActionClass
      Implements IActionBasic
      ''' <summary>
      ''' Key prefix, kept equal to the type name that ActionGroupName passes to
      ''' FormatVariableNameForDisplay.
      ''' </summary>
      Public Const ClassName As String = "UCE_CallDialRateZoneAssoc"

      ' Basic Action Keys
      Public Const Insert As String = ClassName & ".INSERT"
      ''' <summary>
      ''' Insert is declared before InsertBegin here. Constant order has no effect, and
      ''' "UCE_CallDialRateZoneAssoc.INSERT" still leads "UCE_CallDialRateZoneAssoc.INSERT.BEGIN".
      ''' </summary>
      Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"
      Public Const Update As String = ClassName & ".UPDATE"
      Public Const [Delete] As String = ClassName & ".DELETE"
      Public Const List As String = ClassName & ".LIST"
      ''' <summary>
      ''' Select is a VB keyword, so the declaration needs brackets.
      ''' </summary>
      Public Const [Select] As String = ClassName & ".SELECT"

      ' Actions
      Public Const RepairMissingCallDialRateZoneAssociation As String = ClassName & ".UPDATE" & "." & "RepairMissingCallDialRateZoneAssociation"

      Public ReadOnly Property DeleteKey() As String Implements IActionBasic.DeleteKey
         Get
            ' Me reaches a shared constant, so the returned value is the same for every instance.
            Return Me.Delete
         End Get
      End Property

      Public ReadOnly Property InsertBeginKey() As String Implements IActionBasic.InsertBeginKey
         Get
            Return Me.InsertBegin
         End Get
      End Property

      Public ReadOnly Property InsertKey() As String Implements IActionBasic.InsertKey
         Get
            Return Me.Insert
         End Get
      End Property

      Public ReadOnly Property ListKey() As String Implements IActionBasic.ListKey
         Get
            Return Me.List
         End Get
      End Property

      Public ReadOnly Property SelectKey() As String Implements IActionBasic.SelectKey
         Get
            ' After "Me.", the keyword needs no brackets, because a name that follows a dot is
            ' read as a member.
            Return Me.Select
         End Get
      End Property

      Public ReadOnly Property UpdateKey() As String Implements IActionBasic.UpdateKey
         Get
            Return Me.Update
         End Get
      End Property

      Public ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
         Get
            Return Utilities.StringManip.FormatVariableNameForDisplay(MyClass.GetType().Name)
         End Get
      End Property

      ''' <summary>
      ''' With includeSubActions False, the result holds only what AddBasicActionsToHashTable adds
      ''' from Me; True adds exactly one further entry.
      ''' </summary>
      Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions
         ' A new table on every call, so callers may change it without affecting later results.
         Dim allActions As New System.Collections.Hashtable
         AddBasic.AddBasicActionsToHashTable(allActions, Me, includeSubActions)
         If includeSubActions Then
            ' This is the only sub-action in the file. It sits under UPDATE rather than LIST,
            ' giving "UCE_CallDialRateZoneAssoc.UPDATE.RepairMissingCallDialRateZoneAssociation",
            ' and gets the usual Insert, Update and Delete set.
            AddBasic.AddActionToHashTable(allActions, RepairMissingCallDialRateZoneAssociation, New Execute() {Execute.Insert, Execute.Update, Execute.Delete})
         End If
         Return allActions
      End Function

   End Class

   ''' <summary>
   ''' Pricing group with all six basic keys and no sub-actions.
   ''' </summary>
   Public Class UCE_CallPricingGroup
      Implements IActionClass
      Implements IActionBasic
      ''' <summary>
      ''' Keys begin "UCE_CallPricingGroup."; for example, Select is "UCE_CallPricingGroup.SELECT".
      ''' </summary>
      Public Const ClassName As String = "UCE_CallPricingGroup"

      ' Basic Action Keys
      Public Const Insert As String = ClassName & ".INSERT"
      Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"
      Public Const Update As String = ClassName & ".UPDATE"
      Public Const [Delete] As String = ClassName & ".DELETE"
      Public Const List As String = ClassName & ".LIST"
      Public Const [Select] As String = ClassName & ".SELECT"

      ''' <summary>
      ''' Returns "UCE_CallPricingGroup.DELETE" on every instance.
      ''' </summary>
      Public ReadOnly Property DeleteKey() As String Implements IActionBasic.DeleteKey
         Get
            Return Me.Delete
         End Get
      End Property

      Public ReadOnly Property InsertBeginKey() As String Implements IActionBasic.InsertBeginKey
         Get
            Return Me.InsertBegin
         End Get
      End Property

      Public ReadOnly Property InsertKey() As String Implements IActionBasic.InsertKey
         Get
            Return Me.Insert
         End Get
      End Property

      Public ReadOnly Property ListKey() As String Implements IActionBasic.ListKey
         Get
            Return Me.List
         End Get
      End Property

      Public ReadOnly Property SelectKey() As String Implements IActionBasic.SelectKey
         Get
            Return Me.Select
         End Get
      End Property

      Public ReadOnly Property UpdateKey() As String Implements IActionBasic.UpdateKey
         Get
            Return Me.Update
         End Get
      End Property

      Public ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
         Get
            Return Utilities.StringManip.FormatVariableNameForDisplay(MyClass.GetType().Name)
         End Get
      End Property

      Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions
         ' Built fresh here too, so no table is shared between calls or callers.
         Dim allActions As New System.Collections.Hashtable
         AddBasic.AddBasicActionsToHashTable(allActions, Me, includeSubActions)
         ' The block is empty, so True and False both yield the basic keys only.
         If includeSubActions Then

         End If
         Return allActions
      End Function

   End Class

   ''' <summary>
   ''' Same shape as UCE_CallPricingGroup: six basic keys and no sub-actions.
   ''' </summary>
   Public Class UCE_CallTypePricing
      Implements IActionClass
      Implements IActionBasic
      ''' <summary>
      ''' Same key pattern as the pricing group with a different prefix, so
      ''' "UCE_CallTypePricing.LIST" and "UCE_CallPricingGroup.LIST" differ only in the group name.
      ''' </summary>
      Public Const ClassName As String = "UCE_CallTypePricing"

      ' Basic Action Keys
      Public Const Insert As String = ClassName & ".INSERT"
      Public Const InsertBegin As String = ClassName & ".INSERT.BEGIN"
      Public Const Update As String = ClassName & ".UPDATE"
      Public Const [Delete] As String = ClassName & ".DELETE"
      Public Const List As String = ClassName & ".LIST"
      Public Const [Select] As String = ClassName & ".SELECT"

      Public ReadOnly Property DeleteKey() As String Implements IActionBasic.DeleteKey
         Get
            Return Me.Delete
         End Get
      End Property

      Public ReadOnly Property InsertBeginKey() As String Implements IActionBasic.InsertBeginKey
         Get
            Return Me.InsertBegin
         End Get
      End Property

      Public ReadOnly Property InsertKey() As String Implements IActionBasic.InsertKey
         Get
            Return Me.Insert
         End Get
      End Property

      Public ReadOnly Property ListKey() As String Implements IActionBasic.ListKey
         Get
            Return Me.List
         End Get
      End Property

      Public ReadOnly Property SelectKey() As String Implements IActionBasic.SelectKey
         Get
            ' Returns "UCE_CallTypePricing.SELECT", read through Me like the other five keys.
            Return Me.Select
         End Get
      End Property

      Public ReadOnly Property UpdateKey() As String Implements IActionBasic.UpdateKey
         Get
            Return Me.Update
         End Get
      End Property

      Public ReadOnly Property ActionGroupName() As String Implements IActionClass.ActionGroupName
         Get
            Return Utilities.StringManip.FormatVariableNameForDisplay(MyClass.GetType().Name)
         End Get
      End Property

      Public Function GetAllActions(ByVal includeSubActions As Boolean) As System.Collections.Hashtable Implements IActionClass.GetAllActions
         Dim allActions As New System.Collections.Hashtable
         AddBasic.AddBasicActionsToHashTable(allActions, Me, includeSubActions)
         ' As above, the table holds only the basic entries whatever includeSubActions is.
         If includeSubActions Then

         End If
         Return allActions
      End Function

   End Class

End Namespace
