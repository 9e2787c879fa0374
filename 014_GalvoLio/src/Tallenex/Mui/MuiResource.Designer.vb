Option Strict On
Option Explicit On

Imports System

Namespace Tallenex.Mui
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Class MuiResource
        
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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Tallenex.Mui.MuiResource", GetType(MuiResource).Assembly)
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
        
        '''<summary>
        '''  Looks up a localized string similar to Cancel.
        '''</summary>
        Friend Shared ReadOnly Property _ButtonCancel() As String
            Get
                Return ResourceManager.GetString("_ButtonCancel", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to OK.
        '''</summary>
        Friend Shared ReadOnly Property _ButtonOK() As String
            Get
                Return ResourceManager.GetString("_ButtonOK", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to InputDialog.
        '''</summary>
        Friend Shared ReadOnly Property MuiInputDialog() As String
            Get
                Return ResourceManager.GetString("MuiInputDialog", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Input:.
        '''</summary>
        Friend Shared ReadOnly Property MuiInputDialog_LabelText() As String
            Get
                Return ResourceManager.GetString("MuiInputDialog_LabelText", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Error.
        '''</summary>
        Friend Shared ReadOnly Property MuiMessageBox_Error_Caption() As String
            Get
                Return ResourceManager.GetString("MuiMessageBox_Error_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Error code: .
        '''</summary>
        Friend Shared ReadOnly Property MuiMessageBox_Error_ErrorCode() As String
            Get
                Return ResourceManager.GetString("MuiMessageBox_Error_ErrorCode", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Information.
        '''</summary>
        Friend Shared ReadOnly Property MuiMessageBox_Notice_Caption() As String
            Get
                Return ResourceManager.GetString("MuiMessageBox_Notice_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Question.
        '''</summary>
        Friend Shared ReadOnly Property MuiMessageBox_Question_Caption() As String
            Get
                Return ResourceManager.GetString("MuiMessageBox_Question_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Warning.
        '''</summary>
        Friend Shared ReadOnly Property MuiMessageBox_Warning_Caption() As String
            Get
                Return ResourceManager.GetString("MuiMessageBox_Warning_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to ProgressFormThreaded.
        '''</summary>
        Friend Shared ReadOnly Property MuiProgressFormThreaded() As String
            Get
                Return ResourceManager.GetString("MuiProgressFormThreaded", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Cancel.
        '''</summary>
        Friend Shared ReadOnly Property MuiProgressFormThreaded_ButtonCancel_Cancel() As String
            Get
                Return ResourceManager.GetString("MuiProgressFormThreaded_ButtonCancel_Cancel", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Cancelling....
        '''</summary>
        Friend Shared ReadOnly Property MuiProgressFormThreaded_ButtonCancel_Cancelling() As String
            Get
                Return ResourceManager.GetString("MuiProgressFormThreaded_ButtonCancel_Cancelling", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend Shared ReadOnly Property MuiProgressFormThreaded_PictureBoxLogo() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("MuiProgressFormThreaded_PictureBoxLogo", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Terminate Process.
        '''</summary>
        Friend Shared ReadOnly Property MuiProgressFormThreaded_Question_Terminate_Caption() As String
            Get
                Return ResourceManager.GetString("MuiProgressFormThreaded_Question_Terminate_Caption", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to If you terminate process, you will may work with partially imported files.
        '''
        '''Do you really want to terminate processing?.
        '''</summary>
        Friend Shared ReadOnly Property MuiProgressFormThreaded_Question_Terminate_Text() As String
            Get
                Return ResourceManager.GetString("MuiProgressFormThreaded_Question_Terminate_Text", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Value must be between {0} and {1}.
        '''</summary>
        Friend Shared ReadOnly Property MyGui_Error_CheckNumberLimits() As String
            Get
                Return ResourceManager.GetString("MyGui_Error_CheckNumberLimits", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Value must be in Numeric format..
        '''</summary>
        Friend Shared ReadOnly Property MyGui_Error_CheckNumberNumericValue() As String
            Get
                Return ResourceManager.GetString("MyGui_Error_CheckNumberNumericValue", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
