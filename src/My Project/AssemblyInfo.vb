Imports System.Reflection
Imports System.Runtime.InteropServices

' The splash screen (uSplashScreen.vb) shows the title, version and copyright set here.

<Assembly: AssemblyTitle("Solledex")>
<Assembly: AssemblyDescription("物业管理系统")>
<Assembly: AssemblyCompany("")>
<Assembly: AssemblyProduct("Solledex")>
<Assembly: AssemblyCopyright("Copyright © 2026")>
<Assembly: AssemblyTrademark("")>

<Assembly: ComVisible(False)>

<Assembly: AssemblyVersion("1.0.0.0")>
<Assembly: AssemblyFileVersion("1.0.0.0")>
