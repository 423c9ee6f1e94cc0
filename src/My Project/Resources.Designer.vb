Namespace My.Resources
    '''<summary>强类型资源类，用于查找本地化的字符串等。</summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager
        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>返回此类使用的缓存的 ResourceManager 实例。</summary>
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("elviTix.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>更新程序 up.exe</summary>
        Friend ReadOnly Property UP() As Byte()
            Get
                Return CType(ResourceManager.GetObject("UP", resourceCulture), Byte())
            End Get
        End Property
    End Module
End Namespace
