Imports System.Reflection

' The program's name and version (My.Application.Info.ProductName, the version that PublicFcts reports
' and UpdateApplicationForm compares); 1.0 as in StaticInfos.USERAGENT.
<Assembly: AssemblyProduct("CollectionXT")>
<Assembly: AssemblyVersion("1.0.0.0")>
