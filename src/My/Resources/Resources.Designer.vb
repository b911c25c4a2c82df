Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager(ResourceKeys.EncodedStrings.GetString(0), GetType(Resources).Assembly)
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
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property ActivationFailed() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.EncodedStrings.GetString(42), resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property ActivationKeyError() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.EncodedStrings.GetString(78), resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property ActivationSerialSuccess() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.EncodedStrings.GetString(118), resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property cMsg_ActionFailed() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.EncodedStrings.GetString(168), resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property cMsg_ActionSuccessful() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.EncodedStrings.GetString(206), resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property cMsg_product_LearningDesign() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.EncodedStrings.GetString(252), resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property cMsg_product_LGPro() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.EncodedStrings.GetString(310), resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property cMsg_product_Scripter() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.EncodedStrings.GetString(350), resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property cMsg_product_ZappsPro() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.EncodedStrings.GetString(396), resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property cMsg_RegistrationControl() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.EncodedStrings.GetString(442), resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property cMsg_RetryingDeactivation() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.EncodedStrings.GetString(494), resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property cMsg_WantToContinue() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.EncodedStrings.GetString(548), resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property DeactivationFailed() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.EncodedStrings.GetString(590), resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property DeactivationSuccess() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.EncodedStrings.GetString(630), resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Do_You_Want_To_Continue() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.EncodedStrings.GetString(672), resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Error_Blacklisted() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.EncodedStrings.GetString(722), resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Error_Invalid_SerialNumber() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.EncodedStrings.GetString(760), resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Error_LimitMet() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.EncodedStrings.GetString(816), resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Error_NoInternetConnection() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.EncodedStrings.GetString(848), resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Error_NoLongerValid() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.EncodedStrings.GetString(904), resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Error_NoLongerValid1() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.EncodedStrings.GetString(946), resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Error_NotActivated() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.EncodedStrings.GetString(990), resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Error_NotLicensedToComputer() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.EncodedStrings.GetString(1030), resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Error_PermissionsError() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.EncodedStrings.GetString(1088), resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Error_Reload() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.EncodedStrings.GetString(1136), resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Error_ServerNotResponding() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.EncodedStrings.GetString(1164), resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Error_SetupFileError() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.EncodedStrings.GetString(1218), resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Error_UnknownActivation() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.EncodedStrings.GetString(1262), resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Error_UnknownDeactivation() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.EncodedStrings.GetString(1312), resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Error_WriteAccessDenied() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.EncodedStrings.GetString(1366), resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property FeatureNotImplemented() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.EncodedStrings.GetString(1416), resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property FinalzAPPs_appsLogo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(ResourceKeys.EncodedStrings.GetString(1462), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property DORLETOR_Logo_transparent() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(ResourceKeys.EncodedStrings.GetString(1504), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property SelledorG1() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(ResourceKeys.EncodedStrings.GetString(1548), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property selledorLogo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(ResourceKeys.EncodedStrings.GetString(1568), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Learning_Design_Tool() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(ResourceKeys.EncodedStrings.GetString(1592), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property LGP_Elements_Icon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(ResourceKeys.EncodedStrings.GetString(1636), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property LGP_Plus_Icon() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(ResourceKeys.EncodedStrings.GetString(1674), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property LGPGreen() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(ResourceKeys.EncodedStrings.GetString(1704), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property LGPRed() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(ResourceKeys.EncodedStrings.GetString(1724), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property LGPro_Elements_Small() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(ResourceKeys.EncodedStrings.GetString(1740), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property LGPro_Plus_Small() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(ResourceKeys.EncodedStrings.GetString(1784), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Manual_Activation_Warning() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.EncodedStrings.GetString(1820), resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Manual_Deactivation_Inst1() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.EncodedStrings.GetString(1874), resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Manual_Deactivation_Inst2() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.EncodedStrings.GetString(1928), resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Manual_Deactivation_Inst3() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.EncodedStrings.GetString(1982), resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property Manual_Deactivation_Warning() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.EncodedStrings.GetString(2036), resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PROBlue() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(ResourceKeys.EncodedStrings.GetString(2094), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property ProductIsActivated() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.EncodedStrings.GetString(2112), resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property ProductIsActivated1() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.EncodedStrings.GetString(2152), resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PROGreen() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(ResourceKeys.EncodedStrings.GetString(2194), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PRORed() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(ResourceKeys.EncodedStrings.GetString(2214), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property PROTurquoise() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(ResourceKeys.EncodedStrings.GetString(2230), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property reg_ActivateSerialNumber() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.EncodedStrings.GetString(2258), resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property reg_DeAct() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.EncodedStrings.GetString(2310), resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property reg_Error_NoInternetConnection1() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.EncodedStrings.GetString(2332), resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property reg_Processing() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.EncodedStrings.GetString(2398), resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property reg_Purchase_Warning() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.EncodedStrings.GetString(2430), resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property reg_ReadyToPurchase() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.EncodedStrings.GetString(2474), resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property reg_ReadyToSend() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.EncodedStrings.GetString(2516), resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property reg_Reset() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.EncodedStrings.GetString(2550), resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property reg_Revalidation() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.EncodedStrings.GetString(2572), resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property reg_Revalidation1() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.EncodedStrings.GetString(2608), resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property reg_RevalidationMsg1() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.EncodedStrings.GetString(2646), resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property reg_RevalidationMsg2() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.EncodedStrings.GetString(2690), resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property sf1Err() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.EncodedStrings.GetString(2734), resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property sf2Err() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.EncodedStrings.GetString(2750), resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property sf3Err() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.EncodedStrings.GetString(2766), resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string.
        '''</summary>
        Friend ReadOnly Property sf4Err() As String
            Get
                Return ResourceManager.GetString(ResourceKeys.EncodedStrings.GetString(2782), resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property Zapps_Pro_Scripter() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(ResourceKeys.EncodedStrings.GetString(2798), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property zAPPsHelp() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(ResourceKeys.EncodedStrings.GetString(2838), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property zAPPsIconRed() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject(ResourceKeys.EncodedStrings.GetString(2860), resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
