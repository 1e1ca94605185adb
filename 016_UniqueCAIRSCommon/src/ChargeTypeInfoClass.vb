''' <summary>
''' Serializable flags for call, one-time and recurring charges.
''' </summary>
<Serializable()> Public Class ChargeTypeInfoClass
	Public Property CallCharges As Boolean
	Public Property OneTimeCharges As Boolean
	Public Property RecurringCharges As Boolean
End Class
