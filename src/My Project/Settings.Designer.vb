Namespace My

    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "16.0.0.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()),MySettings)

        Private Shared addedHandler As Boolean

        Private Shared addedHandlerLockObject As New Object

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Private Shared Sub AutoSaveSettings(sender As Global.System.Object, e As Global.System.EventArgs)
            If My.Application.SaveMySettingsOnExit Then
                My.Settings.Save()
            End If
        End Sub

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                If Not addedHandler Then
                    SyncLock addedHandlerLockObject
                        If Not addedHandler Then
                            AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                            addedHandler = True
                        End If
                    End SyncLock
                End If
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property SoundDataSaveFolder() As String
            Get
                Return CType(Me("SoundDataSaveFolder"),String)
            End Get
            Set
                Me("SoundDataSaveFolder") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property NoiseDataSaveFolder() As String
            Get
                Return CType(Me("NoiseDataSaveFolder"),String)
            End Get
            Set
                Me("NoiseDataSaveFolder") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property NoiseConfigSaveFolder() As String
            Get
                Return CType(Me("NoiseConfigSaveFolder"),String)
            End Get
            Set
                Me("NoiseConfigSaveFolder") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("00:00:01")>  _
        Public Property AutoStoreInterval() As Global.System.TimeSpan
            Get
                Return CType(Me("AutoStoreInterval"),Global.System.TimeSpan)
            End Get
            Set
                Me("AutoStoreInterval") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Blue")>  _
        Public Property RealtimeSoundGraphColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("RealtimeSoundGraphColor"),Global.System.Drawing.Color)
            End Get
            Set
                Me("RealtimeSoundGraphColor") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("30")>  _
        Public Property RealtimeSoundGraphYScaleMin() As Double
            Get
                Return CType(Me("RealtimeSoundGraphYScaleMin"),Double)
            End Get
            Set
                Me("RealtimeSoundGraphYScaleMin") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("130")>  _
        Public Property RealtimeSoundGraphYScaleMax() As Double
            Get
                Return CType(Me("RealtimeSoundGraphYScaleMax"),Double)
            End Get
            Set
                Me("RealtimeSoundGraphYScaleMax") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("60")>  _
        Public Property RealtimeSoundGraphTimeWidth() As Integer
            Get
                Return CType(Me("RealtimeSoundGraphTimeWidth"),Integer)
            End Get
            Set
                Me("RealtimeSoundGraphTimeWidth") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Blue")>  _
        Public Property RecordedSoundGraphColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("RecordedSoundGraphColor"),Global.System.Drawing.Color)
            End Get
            Set
                Me("RecordedSoundGraphColor") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property RecordedSoundGraphYScaleAuto() As Boolean
            Get
                Return CType(Me("RecordedSoundGraphYScaleAuto"),Boolean)
            End Get
            Set
                Me("RecordedSoundGraphYScaleAuto") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("30")>  _
        Public Property RecordedSoundGraphYScaleMin() As Double
            Get
                Return CType(Me("RecordedSoundGraphYScaleMin"),Double)
            End Get
            Set
                Me("RecordedSoundGraphYScaleMin") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("130")>  _
        Public Property RecordedSoundGraphYScaleMax() As Double
            Get
                Return CType(Me("RecordedSoundGraphYScaleMax"),Double)
            End Get
            Set
                Me("RecordedSoundGraphYScaleMax") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()>  _
        Public Property SoundListColumnWidth() As Global.System.Collections.Specialized.StringCollection
            Get
                Return CType(Me("SoundListColumnWidth"),Global.System.Collections.Specialized.StringCollection)
            End Get
            Set
                Me("SoundListColumnWidth") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()>  _
        Public Property SoundListItemDisplayOrder() As Global.System.Collections.Specialized.StringCollection
            Get
                Return CType(Me("SoundListItemDisplayOrder"),Global.System.Collections.Specialized.StringCollection)
            End Get
            Set
                Me("SoundListItemDisplayOrder") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()>  _
        Public Property SoundListItemVisible() As Global.System.Collections.Specialized.StringCollection
            Get
                Return CType(Me("SoundListItemVisible"),Global.System.Collections.Specialized.StringCollection)
            End Get
            Set
                Me("SoundListItemVisible") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()>  _
        Public Property NoiseListColumnWidth() As Global.System.Collections.Specialized.StringCollection
            Get
                Return CType(Me("NoiseListColumnWidth"),Global.System.Collections.Specialized.StringCollection)
            End Get
            Set
                Me("NoiseListColumnWidth") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()>  _
        Public Property NoiseListItemDisplayOrder() As Global.System.Collections.Specialized.StringCollection
            Get
                Return CType(Me("NoiseListItemDisplayOrder"),Global.System.Collections.Specialized.StringCollection)
            End Get
            Set
                Me("NoiseListItemDisplayOrder") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute()>  _
        Public Property NoiseListItemVisible() As Global.System.Collections.Specialized.StringCollection
            Get
                Return CType(Me("NoiseListItemVisible"),Global.System.Collections.Specialized.StringCollection)
            End Get
            Set
                Me("NoiseListItemVisible") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("-1, -1")>  _
        Public Property SoundDataFormLocation() As Global.System.Drawing.Point
            Get
                Return CType(Me("SoundDataFormLocation"),Global.System.Drawing.Point)
            End Get
            Set
                Me("SoundDataFormLocation") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("-1, -1")>  _
        Public Property SoundDataFormSize() As Global.System.Drawing.Size
            Get
                Return CType(Me("SoundDataFormSize"),Global.System.Drawing.Size)
            End Get
            Set
                Me("SoundDataFormSize") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("-1, -1")>  _
        Public Property NoiseDataFormLocation() As Global.System.Drawing.Point
            Get
                Return CType(Me("NoiseDataFormLocation"),Global.System.Drawing.Point)
            End Get
            Set
                Me("NoiseDataFormLocation") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("-1, -1")>  _
        Public Property NoiseDataFormSize() As Global.System.Drawing.Size
            Get
                Return CType(Me("NoiseDataFormSize"),Global.System.Drawing.Size)
            End Get
            Set
                Me("NoiseDataFormSize") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("-1, -1")>  _
        Public Property MainFormLocation() As Global.System.Drawing.Point
            Get
                Return CType(Me("MainFormLocation"),Global.System.Drawing.Point)
            End Get
            Set
                Me("MainFormLocation") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property UserCompanyName() As String
            Get
                Return CType(Me("UserCompanyName"),String)
            End Get
            Set
                Me("UserCompanyName") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property UserWearerName() As String
            Get
                Return CType(Me("UserWearerName"),String)
            End Get
            Set
                Me("UserWearerName") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property UserLocation() As String
            Get
                Return CType(Me("UserLocation"),String)
            End Get
            Set
                Me("UserLocation") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property UserDepartment() As String
            Get
                Return CType(Me("UserDepartment"),String)
            End Get
            Set
                Me("UserDepartment") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property UserJobFunction() As String
            Get
                Return CType(Me("UserJobFunction"),String)
            End Get
            Set
                Me("UserJobFunction") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property UserPayrollNumber() As String
            Get
                Return CType(Me("UserPayrollNumber"),String)
            End Get
            Set
                Me("UserPayrollNumber") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property UserIdNumber() As String
            Get
                Return CType(Me("UserIdNumber"),String)
            End Get
            Set
                Me("UserIdNumber") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property UserNote() As String
            Get
                Return CType(Me("UserNote"),String)
            End Get
            Set
                Me("UserNote") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property SynchronizeMeterWithPcTime() As Boolean
            Get
                Return CType(Me("SynchronizeMeterWithPcTime"),Boolean)
            End Get
            Set
                Me("SynchronizeMeterWithPcTime") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property ManufactureMode() As Boolean
            Get
                Return CType(Me("ManufactureMode"),Boolean)
            End Get
            Set
                Me("ManufactureMode") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("COM1")>  _
        Public Property PortName() As String
            Get
                Return CType(Me("PortName"),String)
            End Get
            Set
                Me("PortName") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As Global.Selverix.Devices.My.MySettings
            Get
                Return Global.Selverix.Devices.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
