Option Strict On
Option Explicit On

Namespace My

    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "9.0.0.0"), _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property ApplicationVersion() As String
            Get
                Return CType(Me("ApplicationVersion"), String)
            End Get
            Set(ByVal value As String)
                Me("ApplicationVersion") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("10")> _
        Public Property DACoutFSV() As Double
            Get
                Return CType(Me("DACoutFSV"), Double)
            End Get
            Set(ByVal value As Double)
                Me("DACoutFSV") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")> _
        Public Property IOwinLoc() As Global.System.Drawing.Point
            Get
                Return CType(Me("IOwinLoc"), Global.System.Drawing.Point)
            End Get
            Set(ByVal value As Global.System.Drawing.Point)
                Me("IOwinLoc") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("500000")> _
        Public Property PulseScopeFreqSet() As Double
            Get
                Return CType(Me("PulseScopeFreqSet"), Double)
            End Get
            Set(ByVal value As Double)
                Me("PulseScopeFreqSet") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("1000")> _
        Public Property PulseScopeTimeSet() As Double
            Get
                Return CType(Me("PulseScopeTimeSet"), Double)
            End Get
            Set(ByVal value As Double)
                Me("PulseScopeTimeSet") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("1")> _
        Public Property burstCount() As Integer
            Get
                Return CType(Me("burstCount"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("burstCount") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("10")> _
        Public Property clickFUZZ() As Integer
            Get
                Return CType(Me("clickFUZZ"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("clickFUZZ") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property customColorsArray() As String
            Get
                Return CType(Me("customColorsArray"), String)
            End Get
            Set(ByVal value As String)
                Me("customColorsArray") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("White")> _
        Public Property defaultBkndColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("defaultBkndColor"), Global.System.Drawing.Color)
            End Get
            Set(ByVal value As Global.System.Drawing.Color)
                Me("defaultBkndColor") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Red")> _
        Public Property defaultFdbkColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("defaultFdbkColor"), Global.System.Drawing.Color)
            End Get
            Set(ByVal value As Global.System.Drawing.Color)
                Me("defaultFdbkColor") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Gray")> _
        Public Property defaultGridColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("defaultGridColor"), Global.System.Drawing.Color)
            End Get
            Set(ByVal value As Global.System.Drawing.Color)
                Me("defaultGridColor") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Blue")> _
        Public Property defaultLineColor() As Global.System.Drawing.Color
            Get
                Return CType(Me("defaultLineColor"), Global.System.Drawing.Color)
            End Get
            Set(ByVal value As Global.System.Drawing.Color)
                Me("defaultLineColor") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property enableRemoteSel() As Boolean
            Get
                Return CType(Me("enableRemoteSel"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("enableRemoteSel") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("10")> _
        Public Property fdbkWattsPerVolt() As Double
            Get
                Return CType(Me("fdbkWattsPerVolt"), Double)
            End Get
            Set(ByVal value As Double)
                Me("fdbkWattsPerVolt") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property forceEndsToZero() As Boolean
            Get
                Return CType(Me("forceEndsToZero"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("forceEndsToZero") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("10")> _
        Public Property frequency() As Double
            Get
                Return CType(Me("frequency"), Double)
            End Get
            Set(ByVal value As Double)
                Me("frequency") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property gridDisplayType() As Integer
            Get
                Return CType(Me("gridDisplayType"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("gridDisplayType") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property gridOn() As Boolean
            Get
                Return CType(Me("gridOn"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("gridOn") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("10")> _
        Public Property gridSizePower() As Integer
            Get
                Return CType(Me("gridSizePower"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("gridSizePower") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("100")> _
        Public Property gridSizeTime() As Integer
            Get
                Return CType(Me("gridSizeTime"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("gridSizeTime") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property gridSnap() As Boolean
            Get
                Return CType(Me("gridSnap"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("gridSnap") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("100")> _
        Public Property laserPower() As Integer
            Get
                Return CType(Me("laserPower"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("laserPower") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property lastFileName() As String
            Get
                Return CType(Me("lastFileName"), String)
            End Get
            Set(ByVal value As String)
                Me("lastFileName") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property lockEditPwd() As String
            Get
                Return CType(Me("lockEditPwd"), String)
            End Get
            Set(ByVal value As String)
                Me("lockEditPwd") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property lockEditing() As Boolean
            Get
                Return CType(Me("lockEditing"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("lockEditing") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("10000")> _
        Public Property maxFrequency() As Double
            Get
                Return CType(Me("maxFrequency"), Double)
            End Get
            Set(ByVal value As Double)
                Me("maxFrequency") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("7")> _
        Public Property maxPulsesPerFile() As Integer
            Get
                Return CType(Me("maxPulsesPerFile"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("maxPulsesPerFile") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("1000")> _
        Public Property maxTimeUnit() As Integer
            Get
                Return CType(Me("maxTimeUnit"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("maxTimeUnit") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0.1")> _
        Public Property minFrequency() As Double
            Get
                Return CType(Me("minFrequency"), Double)
            End Get
            Set(ByVal value As Double)
                Me("minFrequency") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("2")> _
        Public Property minTimeUnit() As Integer
            Get
                Return CType(Me("minTimeUnit"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("minTimeUnit") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("16")> _
        Public Property numInputs() As Integer
            Get
                Return CType(Me("numInputs"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("numInputs") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("16")> _
        Public Property numOutputs() As Integer
            Get
                Return CType(Me("numOutputs"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("numOutputs") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("10")> _
        Public Property pulseInFSV() As Double
            Get
                Return CType(Me("pulseInFSV"), Double)
            End Get
            Set(ByVal value As Double)
                Me("pulseInFSV") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("1")> _
        Public Property pulseInGain() As Integer
            Get
                Return CType(Me("pulseInGain"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("pulseInGain") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property pulseInPlotOffset() As Integer
            Get
                Return CType(Me("pulseInPlotOffset"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("pulseInPlotOffset") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property reloadLastFile() As Boolean
            Get
                Return CType(Me("reloadLastFile"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("reloadLastFile") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property screenClickSetsPower() As Boolean
            Get
                Return CType(Me("screenClickSetsPower"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("screenClickSetsPower") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property showFdbk() As Boolean
            Get
                Return CType(Me("showFdbk"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("showFdbk") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property showToolTips() As Boolean
            Get
                Return CType(Me("showToolTips"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("showToolTips") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property startupInRunMode() As Boolean
            Get
                Return CType(Me("startupInRunMode"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("startupInRunMode") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property startupInTrigMode() As Boolean
            Get
                Return CType(Me("startupInTrigMode"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("startupInTrigMode") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("False")> _
        Public Property startupInXTCmode() As Boolean
            Get
                Return CType(Me("startupInXTCmode"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("startupInXTCmode") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("50")> _
        Public Property undoMaxSize() As Integer
            Get
                Return CType(Me("undoMaxSize"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("undoMaxSize") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("True")> _
        Public Property usec() As Boolean
            Get
                Return CType(Me("usec"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("usec") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")> _
        Public Property winLoc() As Global.System.Drawing.Point
            Get
                Return CType(Me("winLoc"), Global.System.Drawing.Point)
            End Get
            Set(ByVal value As Global.System.Drawing.Point)
                Me("winLoc") = value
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
        Friend ReadOnly Property Settings() As Global.RENLAVIO.My.MySettings
            Get
                Return Global.RENLAVIO.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
