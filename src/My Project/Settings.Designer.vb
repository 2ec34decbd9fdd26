Namespace My

    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "11.0.0.0"), _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

#Region "My.Settings Auto-Save Functionality"
#If _MyType = "WindowsForms" Then
        Private Shared addedHandler As Boolean

        Private Shared addedHandlerLockObject As New Object

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Private Shared Sub AutoSaveSettings(ByVal sender As Global.System.Object, ByVal e As Global.System.EventArgs)
            If My.Application.SaveMySettingsOnExit Then
                My.Settings.Save()
            End If
        End Sub
#End If
#End Region

        Public Shared ReadOnly Property [Default]() As MySettings
            Get

#If _MyType = "WindowsForms" Then
                If Not addedHandler Then
                    SyncLock addedHandlerLockObject
                        If Not addedHandler Then
                            AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                            addedHandler = True
                        End If
                    End SyncLock
                End If
#End If
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property fname_() As String
            Get
                Return CType(Me("fname_"), String)
            End Get
            Set(ByVal value As String)
                Me("fname_") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property targetpath_() As String
            Get
                Return CType(Me("targetpath_"), String)
            End Get
            Set(ByVal value As String)
                Me("targetpath_") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property Password_() As String
            Get
                Return CType(Me("Password_"), String)
            End Get
            Set(ByVal value As String)
                Me("Password_") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property PlaceholderImage_() As String
            Get
                Return CType(Me("PlaceholderImage_"), String)
            End Get
            Set(ByVal value As String)
                Me("PlaceholderImage_") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property Hostname_() As String
            Get
                Return CType(Me("Hostname_"), String)
            End Get
            Set(ByVal value As String)
                Me("Hostname_") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property Username_() As String
            Get
                Return CType(Me("Username_"), String)
            End Get
            Set(ByVal value As String)
                Me("Username_") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Quicktime")> _
        Public Property movieformatcombo() As String
            Get
                Return CType(Me("movieformatcombo"), String)
            End Get
            Set(ByVal value As String)
                Me("movieformatcombo") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property pw() As String
            Get
                Return CType(Me("pw"), String)
            End Get
            Set(ByVal value As String)
                Me("pw") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property host_name() As String
            Get
                Return CType(Me("host_name"), String)
            End Get
            Set(ByVal value As String)
                Me("host_name") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property User_name() As String
            Get
                Return CType(Me("User_name"), String)
            End Get
            Set(ByVal value As String)
                Me("User_name") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property path_to_host() As String
            Get
                Return CType(Me("path_to_host"), String)
            End Get
            Set(ByVal value As String)
                Me("path_to_host") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property PlaceholderPath() As String
            Get
                Return CType(Me("PlaceholderPath"), String)
            End Get
            Set(ByVal value As String)
                Me("PlaceholderPath") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property Path_To_Images() As String
            Get
                Return CType(Me("Path_To_Images"), String)
            End Get
            Set(ByVal value As String)
                Me("Path_To_Images") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property sentinelbox() As Boolean
            Get
                Return CType(Me("sentinelbox"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("sentinelbox") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property alwaysoncheckbox() As Boolean
            Get
                Return CType(Me("alwaysoncheckbox"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("alwaysoncheckbox") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property autoexposure() As Boolean
            Get
                Return CType(Me("autoexposure"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("autoexposure") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property AutoStart() As Boolean
            Get
                Return CType(Me("AutoStart"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("AutoStart") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property anamolymoviecheckbox() As Boolean
            Get
                Return CType(Me("anamolymoviecheckbox"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("anamolymoviecheckbox") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property intervalmoviecheckbox() As Boolean
            Get
                Return CType(Me("intervalmoviecheckbox"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("intervalmoviecheckbox") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property checkboxdatestamp() As Boolean
            Get
                Return CType(Me("checkboxdatestamp"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("checkboxdatestamp") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property anomalycheckbox() As Boolean
            Get
                Return CType(Me("anomalycheckbox"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("anomalycheckbox") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property darkframecheckbox() As Boolean
            Get
                Return CType(Me("darkframecheckbox"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("darkframecheckbox") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property incrementcheckbox() As Boolean
            Get
                Return CType(Me("incrementcheckbox"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("incrementcheckbox") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property ckbxDarken() As Boolean
            Get
                Return CType(Me("ckbxDarken"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("ckbxDarken") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property tbarstretch() As Integer
            Get
                Return CType(Me("tbarstretch"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("tbarstretch") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("6")> _
        Public Property exposurelevel() As Integer
            Get
                Return CType(Me("exposurelevel"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("exposurelevel") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("100")> _
        Public Property sensitivitylevel() As Integer
            Get
                Return CType(Me("sensitivitylevel"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("sensitivitylevel") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("100")> _
        Public Property tBarCont() As Integer
            Get
                Return CType(Me("tBarCont"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("tBarCont") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property tBarBright() As Integer
            Get
                Return CType(Me("tBarBright"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("tBarBright") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("40")> _
        Public Property exp_Thrshld() As Decimal
            Get
                Return CType(Me("exp_Thrshld"), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me("exp_Thrshld") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property exposuredelay_() As Decimal
            Get
                Return CType(Me("exposuredelay_"), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me("exposuredelay_") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("1")> _
        Public Property exposuretimelength() As Decimal
            Get
                Return CType(Me("exposuretimelength"), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me("exposuretimelength") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("5")> _
        Public Property intervalnumeric() As Decimal
            Get
                Return CType(Me("intervalnumeric"), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me("intervalnumeric") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("10")> _
        Public Property frameratenumeric() As Decimal
            Get
                Return CType(Me("frameratenumeric"), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me("frameratenumeric") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("10")> _
        Public Property framecountnumeric() As Decimal
            Get
                Return CType(Me("framecountnumeric"), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me("framecountnumeric") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("230")> _
        Public Property sentinelADU() As Decimal
            Get
                Return CType(Me("sentinelADU"), Decimal)
            End Get
            Set(ByVal value As Decimal)
                Me("sentinelADU") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
        Friend ReadOnly Property Settings() As Global.SkyEye.My.MySettings
            Get
                Return Global.SkyEye.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
