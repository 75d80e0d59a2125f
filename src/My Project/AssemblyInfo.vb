' General Information about an assembly is controlled through the following
' set of attributes. Change these attribute values to modify the information
' associated with an assembly.

' Review the values of the assembly attributes

<Assembly: Reflection.AssemblyTitle("Your IP")>
<Assembly: Reflection.AssemblyDescription("Shows the private and public IP address and runs an internet speed test.")>
<Assembly: Reflection.AssemblyCompany("EVDARIA")>
<Assembly: Reflection.AssemblyProduct("Your IP")>
<Assembly: Reflection.AssemblyCopyright("Copyright © EVDARIA 2026")>
<Assembly: Reflection.AssemblyTrademark("")>

<Assembly: Runtime.InteropServices.ComVisible(False)>

'The following GUID is for the ID of the typelib if this project is exposed to COM
<Assembly: Runtime.InteropServices.Guid("3f6c2a7e-5b1d-4c8e-9a0f-7d2e4b6c8a10")>

' Version information for an assembly consists of the following four values:
'
'      Major Version
'      Minor Version
'      Build Number
'      Revision
'
<Assembly: Reflection.AssemblyVersion("1.0.0.0")>
<Assembly: Reflection.AssemblyFileVersion("1.0.0.0")>
