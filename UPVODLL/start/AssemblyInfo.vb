' The product as the plan editor reads it: Application.ProductName (Constants.MyApplicationName:
' ИмяПриложения of the plans, О программе; Main.ForGInsp reads "Vo" at its third letter, as SPO
' plans carry "UpSpo"), Application.ProductVersion (MyApplicationVersionNumString, "4.0.0.99" in
' the designers, build 40367 in Constants) and the title of the update check's message ("УП ВО").
' UPVODLL.vbproj builds this file too: its update check compares UPVODLL's own assembly version.
<Assembly: System.Reflection.AssemblyTitle("УП ВО")>
<Assembly: System.Reflection.AssemblyProduct("UpVo")>
<Assembly: System.Reflection.AssemblyVersion("4.0.0.367")>
<Assembly: System.Reflection.AssemblyFileVersion("4.0.0.367")>
