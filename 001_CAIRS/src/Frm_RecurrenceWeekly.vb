''' <summary>
''' Borderless panel for the weekly pattern: every N weeks on the ticked days (CheckBox1 is Sunday
''' to CheckBox7 Saturday), laid out by the designer. Frm_RecurrenceMain reads and fills its
''' controls.
''' </summary>
Public Class Frm_RecurrenceWeekly
    Inherits System.Windows.Forms.Form

End Class
