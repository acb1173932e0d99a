Imports System.Reflection

<Assembly: AssemblyTitle("BELRITEC AntiVirus")>
<Assembly: AssemblyProduct("BELRITEC AntiVirus")>
<Assembly: AssemblyDescription("Scans files, folders, drives and running processes for known threats and quarantines them.")>
<Assembly: AssemblyCompany("BELRITEC")>
<Assembly: AssemblyCopyright("Copyright © BELRITEC")>
<Assembly: AssemblyVersion("1.0.0.0")>
<Assembly: Runtime.CompilerServices.InternalsVisibleTo("Security.Tests")>
