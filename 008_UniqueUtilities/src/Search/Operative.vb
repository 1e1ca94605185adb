' Lists comparison kinds; Contains and NotContains reuse Like and NotLike's values.
Namespace Search

Public Enum Operative
   Equal
   DoesNotEqual
   [Is]
   [IsNot]
   [Like]
   NotLike
   GreaterThan
   GreaterThanEqual
   LessThan
   LessThanEqual
   [In]
   Contains = [Like]
   NotContains = NotLike
End Enum

End Namespace
