Imports System.Reflection

<Assembly: AssemblyVersion("2026.9.2.2")> 
