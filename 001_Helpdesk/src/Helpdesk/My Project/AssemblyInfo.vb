Imports System.Reflection
Imports System.Runtime.CompilerServices

<Assembly: AssemblyTitle("HelpDesk")>
<Assembly: AssemblyProduct("HelpDesk")>
<Assembly: AssemblyVersion("1.0.0.0")>
<Assembly: AssemblyFileVersion("1.0.0.0")>

' Os testes (tests/Desktop.Tests) usam os módulos e os controles dos formulários, que são Friend.
<Assembly: InternalsVisibleTo("Desktop.Tests")>
