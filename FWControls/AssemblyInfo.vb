Imports System.Reflection
Imports System.Runtime.InteropServices

' General Information about an assembly is controlled through the following 
' set of attributes. Change these attribute values to modify the information
' associated with an assembly.

<Assembly: AssemblyTitle("TORLELIN.FWControls")> 
<Assembly: AssemblyDescription("")> 
<Assembly: AssemblyCompany("TORLELIN")> 
<Assembly: AssemblyProduct("TORLELIN.FWControls")> 
<Assembly: AssemblyCopyright("Copyright TORLELIN © 2006")> 
<Assembly: AssemblyTrademark("")> 

<Assembly: CLSCompliant(True)> 

'The following GUID is for the ID of the typelib if this project is exposed to COM
<Assembly: Guid("D6879170-C6C8-4de1-AEA8-611C96DEF32C")> 

' Version information for an assembly consists of the following four values:
'
'      Major Version
'      Minor Version 
'      Build Number
'      Revision
'
' You can specify all the values or you can default the Revision and Build Numbers 
' by using the '*' as shown below:

<Assembly: AssemblyVersion("4.3.1.*")> 
