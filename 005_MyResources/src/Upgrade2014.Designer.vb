Option Strict On
Option Explicit On

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Class Upgrade2014
        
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
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("NorreLio.Obberen.Common.Database.Upgrade2014", GetType(Upgrade2014).Assembly)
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
        
        Friend Shared ReadOnly Property Database100033() As String
            Get
                Return ResourceManager.GetString("Database100033", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Database100034() As String
            Get
                Return ResourceManager.GetString("Database100034", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Database100035() As String
            Get
                Return ResourceManager.GetString("Database100035", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Database100036() As String
            Get
                Return ResourceManager.GetString("Database100036", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Database100037() As String
            Get
                Return ResourceManager.GetString("Database100037", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Database100038() As String
            Get
                Return ResourceManager.GetString("Database100038", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Database100039() As String
            Get
                Return ResourceManager.GetString("Database100039", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Database100040() As String
            Get
                Return ResourceManager.GetString("Database100040", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Database100041() As String
            Get
                Return ResourceManager.GetString("Database100041", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Database1154() As String
            Get
                Return ResourceManager.GetString("Database1154", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Database1155() As String
            Get
                Return ResourceManager.GetString("Database1155", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Database1156() As String
            Get
                Return ResourceManager.GetString("Database1156", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Database1157() As String
            Get
                Return ResourceManager.GetString("Database1157", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Database1158() As String
            Get
                Return ResourceManager.GetString("Database1158", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Database1159() As String
            Get
                Return ResourceManager.GetString("Database1159", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Database1160() As String
            Get
                Return ResourceManager.GetString("Database1160", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Database1161() As String
            Get
                Return ResourceManager.GetString("Database1161", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Database1162() As String
            Get
                Return ResourceManager.GetString("Database1162", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Database1163() As String
            Get
                Return ResourceManager.GetString("Database1163", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Database1164() As String
            Get
                Return ResourceManager.GetString("Database1164", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Database1165() As String
            Get
                Return ResourceManager.GetString("Database1165", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Database1166() As String
            Get
                Return ResourceManager.GetString("Database1166", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Database1167() As String
            Get
                Return ResourceManager.GetString("Database1167", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Database1168() As String
            Get
                Return ResourceManager.GetString("Database1168", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Database1169() As String
            Get
                Return ResourceManager.GetString("Database1169", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Database1170() As String
            Get
                Return ResourceManager.GetString("Database1170", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Database1171() As String
            Get
                Return ResourceManager.GetString("Database1171", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Database1172() As String
            Get
                Return ResourceManager.GetString("Database1172", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Database1173() As String
            Get
                Return ResourceManager.GetString("Database1173", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Database1174() As String
            Get
                Return ResourceManager.GetString("Database1174", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Database1175() As String
            Get
                Return ResourceManager.GetString("Database1175", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Database1176() As String
            Get
                Return ResourceManager.GetString("Database1176", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Database1177() As String
            Get
                Return ResourceManager.GetString("Database1177", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Database1178() As String
            Get
                Return ResourceManager.GetString("Database1178", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Database1179() As String
            Get
                Return ResourceManager.GetString("Database1179", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Database1180() As String
            Get
                Return ResourceManager.GetString("Database1180", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Database1181() As String
            Get
                Return ResourceManager.GetString("Database1181", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Database1182() As String
            Get
                Return ResourceManager.GetString("Database1182", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Database1183() As String
            Get
                Return ResourceManager.GetString("Database1183", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Database1184() As String
            Get
                Return ResourceManager.GetString("Database1184", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Database1185() As String
            Get
                Return ResourceManager.GetString("Database1185", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Database1186() As String
            Get
                Return ResourceManager.GetString("Database1186", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Database1187() As String
            Get
                Return ResourceManager.GetString("Database1187", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Database1188() As String
            Get
                Return ResourceManager.GetString("Database1188", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Database80() As String
            Get
                Return ResourceManager.GetString("Database80", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Database81() As String
            Get
                Return ResourceManager.GetString("Database81", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Database82() As String
            Get
                Return ResourceManager.GetString("Database82", resourceCulture)
            End Get
        End Property
        
        Friend Shared ReadOnly Property Database83() As String
            Get
                Return ResourceManager.GetString("Database83", resourceCulture)
            End Get
        End Property
    End Class
End Namespace
