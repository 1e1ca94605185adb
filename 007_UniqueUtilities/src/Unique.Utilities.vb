Imports System.Runtime.CompilerServices

<Assembly: Unique.utilityBase.UniqueAssembly(1)> 
