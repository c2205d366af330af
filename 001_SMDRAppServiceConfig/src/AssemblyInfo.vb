Imports System
Imports System.Reflection
Imports System.Runtime.InteropServices

' General Information about an assembly is controlled through the following 
' set of attributes. Change these attribute values to modify the information
' associated with an assembly.

' Review the values of the assembly attributes

<Assembly: System.Reflection.AssemblyTitleAttribute("SMDRApp Service Config")> 
<Assembly: System.Reflection.AssemblyDescriptionAttribute("MeldaTix Solutions, LLC")> 
<Assembly: System.Reflection.AssemblyCompanyAttribute("MeldaTix Solutions, LLC")> 
<Assembly: System.Reflection.AssemblyProductAttribute("SMDRApp Service Config")> 
<Assembly: System.Reflection.AssemblyCopyrightAttribute("Copyright © MeldaTix Solutions, LLC, 2010-2016")> 
<Assembly: System.Reflection.AssemblyTrademarkAttribute("MeldaTix Solutions, LLC")> 
#If CONFIG = "Debug" Then
' Setting ComVisible to false makes the types in this assembly not visible 
' to COM components.  If you need to access a type in this assembly from 
' COM, set the ComVisible attribute to true on that type.
<Assembly: System.Runtime.InteropServices.ComVisibleAttribute(False)> 
#End If
#If CONFIG = "Release" Then
' Setting ComVisible to false makes the types in this assembly not visible 
' to COM components.  If you need to access a type in this assembly from 
' COM, set the ComVisible attribute to true on that type.
<Assembly: System.Runtime.InteropServices.ComVisibleAttribute(False)> 
#End If

' The following GUID is for the ID of the typelib if this project is exposed to COM
#If CONFIG = "Debug" Then
<Assembly: System.Runtime.InteropServices.GuidAttribute("7BCBA12A-8D31-46b4-B9E5-E43ABADF0D47")> 
#End If
#If CONFIG = "Release" Then
<Assembly: System.Runtime.InteropServices.GuidAttribute("7BCBA12A-8D31-46b4-B9E5-E43ABADF0D47")> 
#End If

' Version information for an assembly consists of the following four values:
'
'      Major Version
'      Minor Version 
'      Build Number
'      Revision
'
' You can specify all the values or you can default the Build and Revision Numbers 
' by using the '*' as shown below:

#If CONFIG = "Debug" Then
<Assembly: System.Reflection.AssemblyVersionAttribute("1.2.18.153")> 
<Assembly: System.Reflection.AssemblyFileVersionAttribute("1.2.18.153")>
#End If
#If CONFIG = "Release" Then
<Assembly: System.Reflection.AssemblyVersionAttribute("1.2.18.153")> 
<Assembly: System.Reflection.AssemblyFileVersionAttribute("1.2.18.153")>
#End If
