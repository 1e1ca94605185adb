''' <summary>
''' The record editor on a form whose editors work together (MetaFormEditManager): focus changes
''' and related values pass between them.
''' </summary>
Partial Public Class AddModifyDisplayControl

    ''' <summary>The manager of the form's editors (Nothing when the editor stands alone).</summary>
    Public Property MetaEditManager As Unique.Framework.MetaAssoc.Client.MetaFormEditManager

End Class
