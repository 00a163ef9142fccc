Imports System.Reflection
Imports System.Runtime.InteropServices

<Assembly: AssemblyTitle("quaneRex")>
<Assembly: AssemblyProduct("quaneRex")>
<Assembly: ComVisible(False)>
<Assembly: AssemblyVersion("3.90.0.0")>
<Assembly: AssemblyFileVersion("3.90.0.0")>
