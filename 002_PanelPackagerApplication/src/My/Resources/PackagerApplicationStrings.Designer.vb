Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0")>  _
    Friend Class PackagerApplicationStrings
        
        Private Shared resourceMan As Global.System.Resources.ResourceManager
        
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo
        
        <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
        Friend Sub New()
            MyBase.New
        End Sub
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("PanelPackagerApplication.PackagerApplicationStrings", GetType(PackagerApplicationStrings).Assembly)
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
        Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Friend Shared ReadOnly Property CAB_file_successfully_created() As String
            Get
                Return ResourceManager.GetString("CAB_file_successfully_created", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property CAB_file_was_not_created() As String
            Get
                Return ResourceManager.GetString("CAB_file_was_not_created", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Error_Absolute_Path() As String
            Get
                Return ResourceManager.GetString("Error_Absolute_Path", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Error_Application_Name_not_specified() As String
            Get
                Return ResourceManager.GetString("Error_Application_Name_not_specified", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Error_Cabinet_file_not_specified() As String
            Get
                Return ResourceManager.GetString("Error_Cabinet_file_not_specified", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Error_Cannot_overwrite_readonly_CAB_file() As String
            Get
                Return ResourceManager.GetString("Error_Cannot_overwrite_readonly_CAB_file", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Error_File_not_found() As String
            Get
                Return ResourceManager.GetString("Error_File_not_found", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Error_Internal_folder_name_contains_invalid_characters() As String
            Get
                Return ResourceManager.GetString("Error_Internal_folder_name_contains_invalid_characters", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Error_Internal_folder_name_not_specified() As String
            Get
                Return ResourceManager.GetString("Error_Internal_folder_name_not_specified", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Error_Invalid_Extension() As String
            Get
                Return ResourceManager.GetString("Error_Invalid_Extension", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Error_invalid_JAR_size() As String
            Get
                Return ResourceManager.GetString("Error_invalid_JAR_size", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Error_Invalid_Java_JAD_file() As String
            Get
                Return ResourceManager.GetString("Error_Invalid_Java_JAD_file", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Error_Java_JAD_file_not_found() As String
            Get
                Return ResourceManager.GetString("Error_Java_JAD_file_not_found", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Error_Java_JAD_file_not_specified() As String
            Get
                Return ResourceManager.GetString("Error_Java_JAD_file_not_specified", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Error_Java_JAR_file_not_found() As String
            Get
                Return ResourceManager.GetString("Error_Java_JAR_file_not_found", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Error_Java_JAR_file_not_specified() As String
            Get
                Return ResourceManager.GetString("Error_Java_JAR_file_not_specified", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Error_Java_JAR_JAD_Different() As String
            Get
                Return ResourceManager.GetString("Error_Java_JAR_JAD_Different", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Error_Landscape_BMP_file_not_found() As String
            Get
                Return ResourceManager.GetString("Error_Landscape_BMP_file_not_found", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Error_Landscape_BMP_file_not_specified() As String
            Get
                Return ResourceManager.GetString("Error_Landscape_BMP_file_not_specified", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Error_LandscapeBMP_size_is_incorrect() As String
            Get
                Return ResourceManager.GetString("Error_LandscapeBMP_size_is_incorrect", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Error_Large_Landscape_BMP_file_not_found() As String
            Get
                Return ResourceManager.GetString("Error_Large_Landscape_BMP_file_not_found", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Error_Large_Landscape_BMP_file_not_specified() As String
            Get
                Return ResourceManager.GetString("Error_Large_Landscape_BMP_file_not_specified", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Error_Large_Portrait_BMP_file_not_found() As String
            Get
                Return ResourceManager.GetString("Error_Large_Portrait_BMP_file_not_found", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Error_Large_Portrait_BMP_file_not_specified() As String
            Get
                Return ResourceManager.GetString("Error_Large_Portrait_BMP_file_not_specified", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Error_LargeLandscapeBMP_size_is_incorrect() As String
            Get
                Return ResourceManager.GetString("Error_LargeLandscapeBMP_size_is_incorrect", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Error_LargePortraitBMP_size_is_incorrect() As String
            Get
                Return ResourceManager.GetString("Error_LargePortraitBMP_size_is_incorrect", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Error_MIDletName_MIDlet1_Different() As String
            Get
                Return ResourceManager.GetString("Error_MIDletName_MIDlet1_Different", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Error_MMI_DLL_file_not_found() As String
            Get
                Return ResourceManager.GetString("Error_MMI_DLL_file_not_found", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Error_MMI_DLL_file_not_specified() As String
            Get
                Return ResourceManager.GetString("Error_MMI_DLL_file_not_specified", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Error_Multiple_MIDlets() As String
            Get
                Return ResourceManager.GetString("Error_Multiple_MIDlets", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Error_Portrait_BMP_file_not_found() As String
            Get
                Return ResourceManager.GetString("Error_Portrait_BMP_file_not_found", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Error_Portrait_BMP_file_not_specified() As String
            Get
                Return ResourceManager.GetString("Error_Portrait_BMP_file_not_specified", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Error_PortraitBMP_size_is_incorrect() As String
            Get
                Return ResourceManager.GetString("Error_PortraitBMP_size_is_incorrect", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Error_remote_JAR_file() As String
            Get
                Return ResourceManager.GetString("Error_remote_JAR_file", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Error_Temp_Folder_Denided_p1() As String
            Get
                Return ResourceManager.GetString("Error_Temp_Folder_Denided_p1", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Error_Temp_Folder_Denided_p2() As String
            Get
                Return ResourceManager.GetString("Error_Temp_Folder_Denided_p2", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property FAILED() As String
            Get
                Return ResourceManager.GetString("FAILED", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Filter_BMP_File() As String
            Get
                Return ResourceManager.GetString("Filter_BMP_File", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Filter_CAB_File() As String
            Get
                Return ResourceManager.GetString("Filter_CAB_File", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Filter_Java_JAD_File() As String
            Get
                Return ResourceManager.GetString("Filter_Java_JAD_File", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Filter_Java_JAR_File() As String
            Get
                Return ResourceManager.GetString("Filter_Java_JAR_File", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Filter_MMI_DLL_File() As String
            Get
                Return ResourceManager.GetString("Filter_MMI_DLL_File", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Question_overwrite_CAB() As String
            Get
                Return ResourceManager.GetString("Question_overwrite_CAB", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Select_Java_JAD_File() As String
            Get
                Return ResourceManager.GetString("Select_Java_JAD_File", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Select_Java_JAR_File() As String
            Get
                Return ResourceManager.GetString("Select_Java_JAR_File", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Select_Landscape_BMP_File() As String
            Get
                Return ResourceManager.GetString("Select_Landscape_BMP_File", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Select_Large_Landscape_BMP_File() As String
            Get
                Return ResourceManager.GetString("Select_Large_Landscape_BMP_File", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Select_Large_Portrait_BMP_File() As String
            Get
                Return ResourceManager.GetString("Select_Large_Portrait_BMP_File", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Select_MMI_DLL_File() As String
            Get
                Return ResourceManager.GetString("Select_MMI_DLL_File", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Select_Output_CAB_File() As String
            Get
                Return ResourceManager.GetString("Select_Output_CAB_File", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Select_Portrait_BMP_File() As String
            Get
                Return ResourceManager.GetString("Select_Portrait_BMP_File", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Status_Finished_creating_CAB_file() As String
            Get
                Return ResourceManager.GetString("Status_Finished_creating_CAB_file", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Status_Finished_creating_DDF_file() As String
            Get
                Return ResourceManager.GetString("Status_Finished_creating_DDF_file", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Status_Finished_creating_XML_file() As String
            Get
                Return ResourceManager.GetString("Status_Finished_creating_XML_file", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Status_Ready() As String
            Get
                Return ResourceManager.GetString("Status_Ready", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Status_SearcingBMP() As String
            Get
                Return ResourceManager.GetString("Status_SearcingBMP", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Status_Started_creating_CAB_file() As String
            Get
                Return ResourceManager.GetString("Status_Started_creating_CAB_file", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Status_Started_creating_DDF_file() As String
            Get
                Return ResourceManager.GetString("Status_Started_creating_DDF_file", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Status_Started_creating_XML_file() As String
            Get
                Return ResourceManager.GetString("Status_Started_creating_XML_file", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property SUCCESS() As String
            Get
                Return ResourceManager.GetString("SUCCESS", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Warning_Existing_file_will_be_overwritten() As String
            Get
                Return ResourceManager.GetString("Warning_Existing_file_will_be_overwritten", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Warning_some_not_found() As String
            Get
                Return ResourceManager.GetString("Warning_some_not_found", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
