Namespace My
    ''' <summary>
    ''' The text boxes of MainForm, kept per user. Default is the one instance MainForm writes on
    ''' closing.
    ''' </summary>
    Partial Friend NotInheritable Class Settings
        Inherits System.Configuration.ApplicationSettingsBase

        ''' <summary>
        ''' The one shared instance, wrapped by Synchronized so that reads and writes through it are
        ''' locked when they come from more than one thread. Every call to Default returns this same
        ''' object.
        ''' </summary>
        Private Shared _default As Settings = CType(Synchronized(New Settings()), Settings)

        Public Shared ReadOnly Property [Default]() As Settings
            Get
                Return _default
            End Get
        End Property

        ''' <summary>
        ''' UserScopedSetting keeps the value per user. The empty default means an unset setting
        ''' reads back as an empty string, not Nothing. Every property below carries the same two
        ''' attributes.
        ''' </summary>
        <System.Configuration.UserScopedSetting(), System.Configuration.DefaultSettingValue("")> _
        Public Property UserId() As String
            Get
                ' The indexer looks the value up by this key, so the key has to match the
                ' property's name. CStr turns the stored Object back into text.
                Return CStr(Me("UserId"))
            End Get
            Set(value As String)
                ' Setting a value only changes it in memory. It reaches the user's file when Save
                ' is called on this instance.
                Me("UserId") = value
            End Set
        End Property

        <System.Configuration.UserScopedSetting(), System.Configuration.DefaultSettingValue("")> _
        Public Property ListenPort() As String
            Get
                ' The port is held as the text typed, with no check here that it is a number.
                ' NatPort is handled the same way.
                Return CStr(Me("ListenPort"))
            End Get
            Set(value As String)
                Me("ListenPort") = value
            End Set
        End Property

        <System.Configuration.UserScopedSetting(), System.Configuration.DefaultSettingValue("")> _
        Public Property NatServer() As String
            Get
                Return CStr(Me("NatServer"))
            End Get
            Set(value As String)
                Me("NatServer") = value
            End Set
        End Property

        <System.Configuration.UserScopedSetting(), System.Configuration.DefaultSettingValue("")> _
        Public Property NatPort() As String
            Get
                Return CStr(Me("NatPort"))
            End Get
            Set(value As String)
                Me("NatPort") = value
            End Set
        End Property

        <System.Configuration.UserScopedSetting(), System.Configuration.DefaultSettingValue("")> _
        Public Property SipUri() As String
            Get
                Return CStr(Me("SipUri"))
            End Get
            Set(value As String)
                Me("SipUri") = value
            End Set
        End Property

        <System.Configuration.UserScopedSetting(), System.Configuration.DefaultSettingValue("")> _
        Public Property ForwardURI() As String
            Get
                Return CStr(Me("ForwardURI"))
            End Get
            Set(value As String)
                Me("ForwardURI") = value
            End Set
        End Property

        <System.Configuration.UserScopedSetting(), System.Configuration.DefaultSettingValue("")> _
        Public Property NatUsername() As String
            Get
                Return CStr(Me("NatUsername"))
            End Get
            Set(value As String)
                Me("NatUsername") = value
            End Set
        End Property

        <System.Configuration.UserScopedSetting(), System.Configuration.DefaultSettingValue("")> _
        Public Property NatPassword() As String
            Get
                Return CStr(Me("NatPassword"))
            End Get
            Set(value As String)
                Me("NatPassword") = value
            End Set
        End Property
    End Class
End Namespace
