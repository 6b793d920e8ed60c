Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("TM_184.Resources", GetType(Resources).Assembly)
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
        Friend Property Culture() As Global.System.Globalization.CultureInfo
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
        Friend ReadOnly Property ALARM_OFF() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("ALARM_OFF", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property ALARM_ON() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("ALARM_ON", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property AutoOFF_OFF() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("AutoOFF_OFF", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property AutoOFF_ON() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("AutoOFF_ON", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BATTERY_OFF() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("BATTERY_OFF", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property BATTERY_ON() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("BATTERY_ON", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Celsius_OFF() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("Celsius_OFF", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Celsius_ON() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("Celsius_ON", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property COLON_OFF() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("COLON_OFF", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property COLON_ON() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("COLON_ON", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property DEW_OFF() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("DEW_OFF", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property DEW_ON() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("DEW_ON", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Fahrenheit_OFF() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("Fahrenheit_OFF", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Fahrenheit_ON() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("Fahrenheit_ON", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property HIGH_OFF() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("HIGH_OFF", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property HIGH_ON() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("HIGH_ON", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property HM_OFF() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("HM_OFF", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property HM_ON() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("HM_ON", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property HOLD_OFF() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("HOLD_OFF", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property HOLD_ON() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("HOLD_ON", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property KeyDOWN_BACKLIGHT() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("KeyDOWN_BACKLIGHT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property KeyDOWN_HOLD() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("KeyDOWN_HOLD", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property KeyDOWN_MAX_MIN_MEM() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("KeyDOWN_MAX_MIN_MEM", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property KeyDOWN_POWER() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("KeyDOWN_POWER", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property KeyDOWN_REC_C_F() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("KeyDOWN_REC_C_F", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property KeyDOWN_REL_SET_TIME() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("KeyDOWN_REL_SET_TIME", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property KeyDOWN_TMP_RH_WB_DP() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("KeyDOWN_TMP_RH_WB_DP", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property KeyUP_BACKLIGHT() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("KeyUP_BACKLIGHT", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property KeyUP_HOLD() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("KeyUP_HOLD", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property KeyUP_MAX_MIN_MEM() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("KeyUP_MAX_MIN_MEM", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property KeyUP_POWER() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("KeyUP_POWER", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property KeyUP_REC_C_F() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("KeyUP_REC_C_F", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property KeyUP_REL_SET_TIME() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("KeyUP_REL_SET_TIME", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property KeyUP_TMP_RH_WB_DP() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("KeyUP_TMP_RH_WB_DP", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property L_7SEG_A_OFF() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("L_7SEG_A_OFF", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property L_7SEG_A_ON() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("L_7SEG_A_ON", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property L_7SEG_B_OFF() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("L_7SEG_B_OFF", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property L_7SEG_B_ON() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("L_7SEG_B_ON", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property L_7SEG_C_OFF() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("L_7SEG_C_OFF", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property L_7SEG_C_ON() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("L_7SEG_C_ON", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property L_7SEG_D_OFF() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("L_7SEG_D_OFF", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property L_7SEG_D_ON() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("L_7SEG_D_ON", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property L_7SEG_E_OFF() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("L_7SEG_E_OFF", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property L_7SEG_E_ON() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("L_7SEG_E_ON", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property L_7SEG_F_OFF() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("L_7SEG_F_OFF", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property L_7SEG_F_ON() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("L_7SEG_F_ON", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property L_7SEG_G_OFF() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("L_7SEG_G_OFF", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property L_7SEG_G_ON() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("L_7SEG_G_ON", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property LOW_OFF() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("LOW_OFF", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property LOW_ON() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("LOW_ON", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property MAX_OFF() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("MAX_OFF", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property MAX_ON() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("MAX_ON", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property MD_OFF() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("MD_OFF", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property MD_ON() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("MD_ON", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property MEM_OFF() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("MEM_OFF", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property MEM_ON() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("MEM_ON", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Meter() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("Meter", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property MIN_OFF() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("MIN_OFF", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property MIN_ON() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("MIN_ON", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property POINT_OFF() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("POINT_OFF", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property POINT_ON() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("POINT_ON", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property REC_OFF() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("REC_OFF", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property REC_ON() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("REC_ON", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property REL_OFF() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("REL_OFF", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property REL_ON() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("REL_ON", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property RH_OFF() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("RH_OFF", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property RH_ON() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("RH_ON", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property S_7SEG_A_OFF() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("S_7SEG_A_OFF", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property S_7SEG_A_ON() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("S_7SEG_A_ON", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property S_7SEG_B_OFF() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("S_7SEG_B_OFF", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property S_7SEG_B_ON() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("S_7SEG_B_ON", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property S_7SEG_C_OFF() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("S_7SEG_C_OFF", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property S_7SEG_C_ON() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("S_7SEG_C_ON", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property S_7SEG_D_OFF() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("S_7SEG_D_OFF", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property S_7SEG_D_ON() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("S_7SEG_D_ON", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property S_7SEG_E_OFF() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("S_7SEG_E_OFF", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property S_7SEG_E_ON() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("S_7SEG_E_ON", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property S_7SEG_F_OFF() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("S_7SEG_F_OFF", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property S_7SEG_F_ON() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("S_7SEG_F_ON", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property S_7SEG_G_OFF() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("S_7SEG_G_OFF", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property S_7SEG_G_ON() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("S_7SEG_G_ON", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property S1_OFF() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("S1_OFF", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property S1_ON() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("S1_ON", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property S2_OFF() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("S2_OFF", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property S2_ON() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("S2_ON", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property SEC_OFF() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("SEC_OFF", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property SEC_ON() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("SEC_ON", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property SET_OFF() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("SET_OFF", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property SET_ON() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("SET_ON", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property WET_OFF() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("WET_OFF", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property WET_ON() As System.Drawing.Bitmap
            Get
                Dim obj As System.Object = ResourceManager.GetObject("WET_ON", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
