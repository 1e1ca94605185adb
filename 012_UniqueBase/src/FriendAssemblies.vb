' WelbeNex's business object bases read the registered property details of other records
' (BaseObject.Properties, Protected Friend).
<Assembly: System.Runtime.CompilerServices.InternalsVisibleTo("WelbeNex")>
