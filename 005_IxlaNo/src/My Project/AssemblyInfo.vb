Imports System.Reflection
Imports System.Runtime.CompilerServices

<Assembly: AssemblyTitle("IxlaNo")>
<Assembly: AssemblyProduct("IxlaNo")>
<Assembly: AssemblyVersion("1.0.0.0")>
<Assembly: InternalsVisibleTo("IxlaNo.Tests")>
