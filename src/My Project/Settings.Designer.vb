Namespace My

    ' The user's settings that Form1 loads and saves, kept by Save() between runs.
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("4096")> _
        Public Property ReadBufferSize() As Integer
            Get
                Return CType(Me("ReadBufferSize"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("ReadBufferSize") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("COM1")> _
        Public Property Port() As String
            Get
                Return CType(Me("Port"), String)
            End Get
            Set(ByVal value As String)
                Me("Port") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("2")> _
        Public Property BaudRate() As Integer
            Get
                Return CType(Me("BaudRate"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("BaudRate") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("2")> _
        Public Property Parity() As Integer
            Get
                Return CType(Me("Parity"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("Parity") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property Length() As Integer
            Get
                Return CType(Me("Length"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("Length") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property Stopbit() As Integer
            Get
                Return CType(Me("Stopbit"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("Stopbit") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property Terminator() As Integer
            Get
                Return CType(Me("Terminator"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("Terminator") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property Cell() As Integer
            Get
                Return CType(Me("Cell"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("Cell") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property Type() As Integer
            Get
                Return CType(Me("Type"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("Type") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property Line() As Integer
            Get
                Return CType(Me("Line"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("Line") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property Comma() As Short
            Get
                Return CType(Me("Comma"), Short)
            End Get
            Set(ByVal value As Short)
                Me("Comma") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property Tab() As Short
            Get
                Return CType(Me("Tab"), Short)
            End Get
            Set(ByVal value As Short)
                Me("Tab") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property Set1() As Short
            Get
                Return CType(Me("Set1"), Short)
            End Get
            Set(ByVal value As Short)
                Me("Set1") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property Set2() As Short
            Get
                Return CType(Me("Set2"), Short)
            End Get
            Set(ByVal value As Short)
                Me("Set2") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property Time_SP() As Short
            Get
                Return CType(Me("Time_SP"), Short)
            End Get
            Set(ByVal value As Short)
                Me("Time_SP") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property Date_SP() As Short
            Get
                Return CType(Me("Date_SP"), Short)
            End Get
            Set(ByVal value As Short)
                Me("Date_SP") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property SeqNo() As Short
            Get
                Return CType(Me("SeqNo"), Short)
            End Get
            Set(ByVal value As Short)
                Me("SeqNo") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property Beep() As Short
            Get
                Return CType(Me("Beep"), Short)
            End Get
            Set(ByVal value As Short)
                Me("Beep") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute(";")> _
        Public Property Set1Text() As String
            Get
                Return CType(Me("Set1Text"), String)
            End Get
            Set(ByVal value As String)
                Me("Set1Text") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute(":")> _
        Public Property Set2Text() As String
            Get
                Return CType(Me("Set2Text"), String)
            End Get
            Set(ByVal value As String)
                Me("Set2Text") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("1")> _
        Public Property Interval() As String
            Get
                Return CType(Me("Interval"), String)
            End Get
            Set(ByVal value As String)
                Me("Interval") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property DeciamPoint() As Boolean
            Get
                Return CType(Me("DeciamPoint"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("DeciamPoint") = value
            End Set
        End Property
    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.RsKey.My.MySettings
            Get
                Return Global.RsKey.My.MySettings.Default
            End Get
        End Property

    End Module

End Namespace
