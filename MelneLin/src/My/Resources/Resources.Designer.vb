Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "17.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Public Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("MelneLin.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Public Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property _Error() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("_Error", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Public ReadOnly Property _Next() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("_Next", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ARI() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ARI", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ARI_OLD() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ARI_OLD", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ARI2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ARI2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property BackGround6() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("BackGround6", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property Certifications() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Certifications", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property Close() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Close", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property CloseClick() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CloseClick", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property CloseDisabled() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CloseDisabled", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property CloseDown() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("CloseDown", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Public ReadOnly Property CloseMenu() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("CloseMenu", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property Defrost() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Defrost", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property DimensionActive1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("DimensionActive1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property DimensionClick() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("DimensionClick", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property DimensionDisabled() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("DimensionDisabled", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property DimensionInactive() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("DimensionInactive", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property EditRegistrationClick() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EditRegistrationClick", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property EditRegistrationDisabled() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EditRegistrationDisabled", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property EditRegistrationDown() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EditRegistrationDown", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property EditRegistrationInactive() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("EditRegistrationInactive", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Public ReadOnly Property Export() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Export", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Public ReadOnly Property First() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("First", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property Header() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Header", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property Heatpipe() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Heatpipe", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property HeatpipeP() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("HeatpipeP", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property ISO() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("ISO", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Public ReadOnly Property Last() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Last", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property MiniPlate() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MiniPlate", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property PlateExchanger() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("PlateExchanger", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Public ReadOnly Property Previous() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Previous", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property Print1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Print1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property RefreshActive() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RefreshActive", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property RefreshClick() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RefreshClick", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property RefreshDisabled() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RefreshDisabled", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property RefreshInactive() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("RefreshInactive", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to &lt;Page Size="A4"&gt;
        '''    &lt;Page ID="PageHeader" Height="0.7310999"&gt;
        '''      &lt;Cell CellID="Header1" Width="4.0" HAlign="Stretch"&gt;
        '''        &lt;Text Style="Terminal" HAlign="Stretch"&gt;Date : &amp;d&lt;/Text&gt;
        '''        &lt;Text Style="Terminal" HAlign="Stretch"&gt;Project : &amp;p&lt;/Text&gt;
        '''        &lt;Text Style="Terminal" HAlign="Stretch"&gt;&lt;/Text&gt;
        '''        &lt;Text Style="Terminal" HAlign="Stretch"&gt;&lt;/Text&gt;
        '''        &lt;Text Style="Terminal" MarginLeft="0.1181" MarginTop="0.05" HAlign="Stretch"&gt;Based on data supplied and                     on the br [rest of string was truncated]&quot;;.
        '''</summary>
        Public ReadOnly Property ReporHP() As String
            Get
                Return ResourceManager.GetString("ReporHP", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to &lt;Page Size="A4"&gt;
        '''    &lt;Page ID="PageHeader" Height="0.7310999"&gt;
        '''      &lt;Cell CellID="Header1" Width="4.0" HAlign="Stretch"&gt;
        '''        &lt;Text Style="Terminal" HAlign="Stretch"&gt;Date : &amp;d&lt;/Text&gt;
        '''        &lt;Text Style="Terminal" HAlign="Stretch"&gt;Project : &amp;p&lt;/Text&gt;
        '''        &lt;Text Style="Terminal" HAlign="Stretch"&gt;&lt;/Text&gt;
        '''        &lt;Text Style="Terminal" HAlign="Stretch"&gt;&lt;/Text&gt;
        '''        &lt;Text Style="Terminal" MarginLeft="0.1181" MarginTop="0.05" HAlign="Stretch"&gt;Based on data supplied and                     on the br [rest of string was truncated]&quot;;.
        '''</summary>
        Public ReadOnly Property ReportPlate() As String
            Get
                Return ResourceManager.GetString("ReportPlate", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to &lt;Page Size="A4"&gt;
        '''    &lt;Page ID="PageHeader" Height="0.7310999"&gt;
        '''      &lt;Cell CellID="Header1" Width="4.0" HAlign="Stretch"&gt;
        '''        &lt;Text Style="Terminal" HAlign="Stretch"&gt;Date : &amp;d&lt;/Text&gt;
        '''        &lt;Text Style="Terminal" HAlign="Stretch"&gt;Project : &amp;p&lt;/Text&gt;
        '''        &lt;Text Style="Terminal" HAlign="Stretch"&gt;&lt;/Text&gt;
        '''        &lt;Text Style="Terminal" HAlign="Stretch"&gt;&lt;/Text&gt;
        '''        &lt;Text Style="Terminal" MarginLeft="0.1181" MarginTop="0.05" HAlign="Stretch"&gt;Based on data supplied and                     on the br [rest of string was truncated]&quot;;.
        '''</summary>
        Public ReadOnly Property ReportU_shaped() As String
            Get
                Return ResourceManager.GetString("ReportU_shaped", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to &lt;Page Size="A4"&gt;
        '''    &lt;Page ID="PageHeader" Height="0.7310999"&gt;
        '''      &lt;Cell CellID="Header1" Width="4.0" HAlign="Stretch"&gt;
        '''        &lt;Text Style="Terminal" HAlign="Stretch"&gt;Date : &amp;d&lt;/Text&gt;
        '''        &lt;Text Style="Terminal" HAlign="Stretch"&gt;Project : &amp;p&lt;/Text&gt;
        '''        &lt;Text Style="Terminal" HAlign="Stretch"&gt;&lt;/Text&gt;
        '''        &lt;Text Style="Terminal" HAlign="Stretch"&gt;&lt;/Text&gt;
        '''        &lt;Text Style="Terminal" MarginLeft="0.1181" MarginTop="0.05" HAlign="Stretch"&gt;Based on data supplied and                     on the br [rest of string was truncated]&quot;;.
        '''</summary>
        Public ReadOnly Property ReportWheel() As String
            Get
                Return ResourceManager.GetString("ReportWheel", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property Splash() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Splash", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property Tabs1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Tabs1", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property Tabs2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Tabs2", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property Tabs3() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Tabs3", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property Tabs4() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Tabs4", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property Tabs5() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Tabs5", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property Tabs6() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Tabs6", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property Tabs7() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Tabs7", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property UL() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("UL", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property Validate() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Validate", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property Warning() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Warning", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property Wheel() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Wheel", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property Wheelp() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("Wheelp", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Public ReadOnly Property WrapAround() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("WrapAround", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
