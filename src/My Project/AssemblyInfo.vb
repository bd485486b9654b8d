Imports System.Reflection
Imports System.Runtime.InteropServices

<Assembly: AssemblyTitle("Pedidos")>
<Assembly: AssemblyDescription("Conferência de pedidos e cálculo de frete")>
<Assembly: AssemblyProduct("Pedidos")>
<Assembly: ComVisible(False)>
<Assembly: AssemblyVersion("1.0.0.0")>
<Assembly: AssemblyFileVersion("1.0.0.0")>
<Assembly: Runtime.CompilerServices.InternalsVisibleTo("Pedidos.Tests")>
