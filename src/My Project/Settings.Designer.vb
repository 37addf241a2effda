Namespace My

    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings), MySettings)

#Region "My.Settings Auto-Save Functionality"
        Private Shared addedHandler As Boolean

        Private Shared addedHandlerLockObject As New Object

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Private Shared Sub AutoSaveSettings(ByVal sender As Global.System.Object, ByVal e As Global.System.EventArgs)
            If My.Application.SaveMySettingsOnExit Then
                My.Settings.Save()
            End If
        End Sub
#End Region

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

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("15")> _
        Public Property Rounds() As Integer
            Get
                Return CType(Me("Rounds"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("Rounds") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0.4")> _
        Public Property TalkDelay() As Double
            Get
                Return CType(Me("TalkDelay"), Double)
            End Get
            Set(ByVal value As Double)
                Me("TalkDelay") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0.4")> _
        Public Property ESPDelay() As Double
            Get
                Return CType(Me("ESPDelay"), Double)
            End Get
            Set(ByVal value As Double)
                Me("ESPDelay") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("3")> _
        Public Property TopNumPlayers() As Integer
            Get
                Return CType(Me("TopNumPlayers"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("TopNumPlayers") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("45")> _
        Public Property AutoCount() As Integer
            Get
                Return CType(Me("AutoCount"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("AutoCount") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Yes")> _
        Public Property AutoCountEnabled() As String
            Get
                Return CType(Me("AutoCountEnabled"), String)
            End Get
            Set(ByVal value As String)
                Me("AutoCountEnabled") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("Yes")> _
        Public Property TimerEnabled() As String
            Get
                Return CType(Me("TimerEnabled"), String)
            End Get
            Set(ByVal value As String)
                Me("TimerEnabled") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("No")> _
        Public Property AlwaysOnTop() As String
            Get
                Return CType(Me("AlwaysOnTop"), String)
            End Get
            Set(ByVal value As String)
                Me("AlwaysOnTop") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("$")> _
        Public Property RegisterCharacters() As String
            Get
                Return CType(Me("RegisterCharacters"), String)
            End Get
            Set(ByVal value As String)
                Me("RegisterCharacters") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property JackpotTotal() As Integer
            Get
                Return CType(Me("JackpotTotal"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("JackpotTotal") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")> _
        Public Property WindowPosition() As Global.System.Drawing.Point
            Get
                Return CType(Me("WindowPosition"), Global.System.Drawing.Point)
            End Get
            Set(ByVal value As Global.System.Drawing.Point)
                Me("WindowPosition") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property RiddleMeThisHost() As String
            Get
                Return CType(Me("RiddleMeThisHost"), String)
            End Get
            Set(ByVal value As String)
                Me("RiddleMeThisHost") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property Riddles() As String
            Get
                Return CType(Me("Riddles"), String)
            End Get
            Set(ByVal value As String)
                Me("Riddles") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("<?xml version=""1.0"" encoding=""utf-16""?>" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "<ArrayOfAnyType xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"" xmlns:xsd=""http://www.w3.org/2001/XMLSchema"" />")> _
        Public Property DPWinners() As Global.System.Collections.ArrayList
            Get
                Return CType(Me("DPWinners"), Global.System.Collections.ArrayList)
            End Get
            Set(ByVal value As Global.System.Collections.ArrayList)
                Me("DPWinners") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("0")> _
        Public Property currentRound() As Integer
            Get
                Return CType(Me("currentRound"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("currentRound") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property MacroOne() As String
            Get
                Return CType(Me("MacroOne"), String)
            End Get
            Set(ByVal value As String)
                Me("MacroOne") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property MacroTwo() As String
            Get
                Return CType(Me("MacroTwo"), String)
            End Get
            Set(ByVal value As String)
                Me("MacroTwo") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property MacroThree() As String
            Get
                Return CType(Me("MacroThree"), String)
            End Get
            Set(ByVal value As String)
                Me("MacroThree") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property MacroFour() As String
            Get
                Return CType(Me("MacroFour"), String)
            End Get
            Set(ByVal value As String)
                Me("MacroFour") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property MacroFive() As String
            Get
                Return CType(Me("MacroFive"), String)
            End Get
            Set(ByVal value As String)
                Me("MacroFive") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property MacroSix() As String
            Get
                Return CType(Me("MacroSix"), String)
            End Get
            Set(ByVal value As String)
                Me("MacroSix") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property MacroSeven() As String
            Get
                Return CType(Me("MacroSeven"), String)
            End Get
            Set(ByVal value As String)
                Me("MacroSeven") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property MacroEight() As String
            Get
                Return CType(Me("MacroEight"), String)
            End Get
            Set(ByVal value As String)
                Me("MacroEight") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(), _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
         Global.System.Configuration.DefaultSettingValueAttribute("")> _
        Public Property MacroNine() As String
            Get
                Return CType(Me("MacroNine"), String)
            End Get
            Set(ByVal value As String)
                Me("MacroNine") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()> _
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")> _
        Friend ReadOnly Property Settings() As Global.Riddle_Me_This.My.MySettings
            Get
                Return Global.Riddle_Me_This.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
