Imports System.Reflection
Imports System.Runtime.CompilerServices

<Assembly: AssemblyTitle("Exam Simulator")>
<Assembly: AssemblyProduct("Exam Simulator")>
<Assembly: AssemblyVersion("1.0.0.0")>
<Assembly: InternalsVisibleTo("Examtestengine.Tests")>
