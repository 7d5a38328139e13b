Option Strict On
Option Explicit On


Namespace My
    
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "17.6.0.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase
        
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()),MySettings)
        
        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("<?xml version=""1.0"" encoding=""utf-16""?>"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"<ArrayOf"& _ 
            "String xmlns:xsd=""http://www.w3.org/2001/XMLSchema"" xmlns:xsi=""http://www.w3.org/2001/XMLS"& _ 
            "chema-instance"">"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"  <string>B"& _ 
            "ing Street Map,http://tiles.virtualearth.net/tiles/r{key}.png?g=461&amp;mkt=en-us"& _ 
            ",19</string>"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"  <string>Bing Aeri"& _ 
            "al Map,http://tiles.virtualearth.net/tiles/h{key}.jpeg?g=461&amp;mkt=en-us&amp;n=z,1"& _ 
            "9</string>"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"  <string>ESRI Hydro Ba"& _ 
            "se Map,http://bmproto.esri.com/ArcGIS/rest/services/Hydro/HydroBase2009/MapServer"& _ 
            "/tile/{zoom}/{y}/{x},11</string>"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"  <s"& _ 
            "tring>ESRI World Street Map,http://server.arcgisonline.com/ArcGIS/rest/services/W"& _ 
            "orld_Street_Map/MapServer/tile/{zoom}/{y}/{x},17</string>"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"  <string>ESRI World Im"& _ 
            "agery,http://server.arcgisonline.com/ArcGIS/rest/services/World_Imagery/MapServer"& _ 
            "/tile/{zoom}/{y}/{x},15</string>"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"  <s"& _ 
            "tring>ESRI World Topo,http://server.arcgisonline.com/ArcGIS/rest/services/World_T"& _ 
            "opo_Map/MapServer/tile/{zoom}/{y}/{x},19</string>"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"  <str"& _ 
            "ing>OpenStreetMap,http://tile.openstreetmap.org/{zoom}/{x}/{y}.png,18</string>"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"</Arr"& _ 
            "ayOfString>")>  _
        Public Property List() As Global.System.Collections.Specialized.StringCollection
            Get
                Return CType(Me("List"),Global.System.Collections.Specialized.StringCollection)
            End Get
            Set
                Me("List") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My
    
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Module MySettingsProperty
        
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As My.MySettings
            Get
                Return My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
