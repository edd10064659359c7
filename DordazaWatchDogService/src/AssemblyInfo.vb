Imports System.Reflection
Imports System.Runtime.InteropServices

' 有关程序集的常规信息是通过下列属性集
' 控制。更改这些属性值可修改
' 程序集的关联信息。

' 查看程序集属性的值

<Assembly: AssemblyTitle("Dordaza.WatchDog.Service")> 
<Assembly: AssemblyDescription("")> 
<Assembly: AssemblyCompany("")> 
<Assembly: AssemblyProduct("Dordaza.WatchDog.Service")> 
<Assembly: AssemblyCopyright("Copyright @ 2008")> 
<Assembly: AssemblyTrademark("")> 

<Assembly: ComVisible(False)>

'若要开始生成可本地化的应用程序，请将下列元素置于
' <PropertyGroup> 中，设置 .vbproj 文件中的 UICulture
' 例如，		  	当在源文件中使用英语(美国)时，使用
	'<UICulture>en-US</UICulture>

' 如果本程序集向 COM 公开，则下列 GUID 用于类型库的 ID
<Assembly: Guid("f1b4a753-9d63-4a48-bb51-aff600801adb")> 

' 程序集的版本信息由下列四个值组成:
'
'	   	主版本
'	   	次版本
'	   	生成号
'	   	修订号
'

<Assembly: AssemblyVersion("1.0.0.0")> 
