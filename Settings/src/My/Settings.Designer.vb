Option Strict On
Option Explicit On


Namespace My
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "8.0.0.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase
        
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()),MySettings)
        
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
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property SynchClock() As Boolean
            Get
                Return CType(Me("SynchClock"),Boolean)
            End Get
            Set
                Me("SynchClock") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property SODST() As Integer
            Get
                Return CType(Me("SODST"),Integer)
            End Get
            Set
                Me("SODST") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property SOPlayStPats() As Integer
            Get
                Return CType(Me("SOPlayStPats"),Integer)
            End Get
            Set
                Me("SOPlayStPats") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property SOUseUSPat() As Integer
            Get
                Return CType(Me("SOUseUSPat"),Integer)
            End Get
            Set
                Me("SOUseUSPat") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property SOPlayLenten() As Integer
            Get
                Return CType(Me("SOPlayLenten"),Integer)
            End Get
            Set
                Me("SOPlayLenten") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property SOOffGoodFri() As Integer
            Get
                Return CType(Me("SOOffGoodFri"),Integer)
            End Get
            Set
                Me("SOOffGoodFri") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property SOPlayEaster() As Integer
            Get
                Return CType(Me("SOPlayEaster"),Integer)
            End Get
            Set
                Me("SOPlayEaster") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property SOPlayMarian() As Integer
            Get
                Return CType(Me("SOPlayMarian"),Integer)
            End Get
            Set
                Me("SOPlayMarian") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property SOPlayThanks() As Integer
            Get
                Return CType(Me("SOPlayThanks"),Integer)
            End Get
            Set
                Me("SOPlayThanks") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property SOPlayAdvent() As Integer
            Get
                Return CType(Me("SOPlayAdvent"),Integer)
            End Get
            Set
                Me("SOPlayAdvent") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("23")>  _
        Public Property SOChristStart() As Integer
            Get
                Return CType(Me("SOChristStart"),Integer)
            End Get
            Set
                Me("SOChristStart") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property SOUseChHp() As Integer
            Get
                Return CType(Me("SOUseChHp"),Integer)
            End Get
            Set
                Me("SOUseChHp") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property SOUseFull() As Integer
            Get
                Return CType(Me("SOUseFull"),Integer)
            End Get
            Set
                Me("SOUseFull") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("2")>  _
        Public Property SOOut() As Integer
            Get
                Return CType(Me("SOOut"),Integer)
            End Get
            Set
                Me("SOOut") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("2")>  _
        Public Property SOIn() As Integer
            Get
                Return CType(Me("SOIn"),Integer)
            End Get
            Set
                Me("SOIn") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Swng")>  _
        Public Property F1Text() As String
            Get
                Return CType(Me("F1Text"),String)
            End Get
            Set
                Me("F1Text") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property F1Sel1T() As String
            Get
                Return CType(Me("F1Sel1T"),String)
            End Get
            Set
                Me("F1Sel1T") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property F1Sel2T() As String
            Get
                Return CType(Me("F1Sel2T"),String)
            End Get
            Set
                Me("F1Sel2T") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property F1Sel3T() As String
            Get
                Return CType(Me("F1Sel3T"),String)
            End Get
            Set
                Me("F1Sel3T") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property F1Sel4T() As String
            Get
                Return CType(Me("F1Sel4T"),String)
            End Get
            Set
                Me("F1Sel4T") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property F1FW() As Integer
            Get
                Return CType(Me("F1FW"),Integer)
            End Get
            Set
                Me("F1FW") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property F1NW() As Integer
            Get
                Return CType(Me("F1NW"),Integer)
            End Get
            Set
                Me("F1NW") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property F1Rpts() As Integer
            Get
                Return CType(Me("F1Rpts"),Integer)
            End Get
            Set
                Me("F1Rpts") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property F1Sel1I() As Integer
            Get
                Return CType(Me("F1Sel1I"),Integer)
            End Get
            Set
                Me("F1Sel1I") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property F1Sel2I() As Integer
            Get
                Return CType(Me("F1Sel2I"),Integer)
            End Get
            Set
                Me("F1Sel2I") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property F1Sel3I() As Integer
            Get
                Return CType(Me("F1Sel3I"),Integer)
            End Get
            Set
                Me("F1Sel3I") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property F1Sel4I() As Integer
            Get
                Return CType(Me("F1Sel4I"),Integer)
            End Get
            Set
                Me("F1Sel4I") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property FunctionSeld() As Integer
            Get
                Return CType(Me("FunctionSeld"),Integer)
            End Get
            Set
                Me("FunctionSeld") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Peal")>  _
        Public Property F2Text() As String
            Get
                Return CType(Me("F2Text"),String)
            End Get
            Set
                Me("F2Text") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property F2Sel1T() As String
            Get
                Return CType(Me("F2Sel1T"),String)
            End Get
            Set
                Me("F2Sel1T") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property F2Sel2T() As String
            Get
                Return CType(Me("F2Sel2T"),String)
            End Get
            Set
                Me("F2Sel2T") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property F2Sel3T() As String
            Get
                Return CType(Me("F2Sel3T"),String)
            End Get
            Set
                Me("F2Sel3T") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property F2Sel4T() As String
            Get
                Return CType(Me("F2Sel4T"),String)
            End Get
            Set
                Me("F2Sel4T") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property F2FW() As Integer
            Get
                Return CType(Me("F2FW"),Integer)
            End Get
            Set
                Me("F2FW") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property F2NW() As Integer
            Get
                Return CType(Me("F2NW"),Integer)
            End Get
            Set
                Me("F2NW") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property F2Rpts() As Integer
            Get
                Return CType(Me("F2Rpts"),Integer)
            End Get
            Set
                Me("F2Rpts") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property F2Sel1I() As Integer
            Get
                Return CType(Me("F2Sel1I"),Integer)
            End Get
            Set
                Me("F2Sel1I") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property F2Sel2I() As Integer
            Get
                Return CType(Me("F2Sel2I"),Integer)
            End Get
            Set
                Me("F2Sel2I") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property F2Sel3I() As Integer
            Get
                Return CType(Me("F2Sel3I"),Integer)
            End Get
            Set
                Me("F2Sel3I") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property F2Sel4I() As Integer
            Get
                Return CType(Me("F2Sel4I"),Integer)
            End Get
            Set
                Me("F2Sel4I") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Toll")>  _
        Public Property F3Text() As String
            Get
                Return CType(Me("F3Text"),String)
            End Get
            Set
                Me("F3Text") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property F3Sel1T() As String
            Get
                Return CType(Me("F3Sel1T"),String)
            End Get
            Set
                Me("F3Sel1T") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property F3Sel2T() As String
            Get
                Return CType(Me("F3Sel2T"),String)
            End Get
            Set
                Me("F3Sel2T") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property F3Sel3T() As String
            Get
                Return CType(Me("F3Sel3T"),String)
            End Get
            Set
                Me("F3Sel3T") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property F3Sel4T() As String
            Get
                Return CType(Me("F3Sel4T"),String)
            End Get
            Set
                Me("F3Sel4T") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property F3FW() As Integer
            Get
                Return CType(Me("F3FW"),Integer)
            End Get
            Set
                Me("F3FW") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property F3NW() As Integer
            Get
                Return CType(Me("F3NW"),Integer)
            End Get
            Set
                Me("F3NW") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property F3Rpts() As Integer
            Get
                Return CType(Me("F3Rpts"),Integer)
            End Get
            Set
                Me("F3Rpts") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property F3Sel1I() As Integer
            Get
                Return CType(Me("F3Sel1I"),Integer)
            End Get
            Set
                Me("F3Sel1I") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property F3Sel2I() As Integer
            Get
                Return CType(Me("F3Sel2I"),Integer)
            End Get
            Set
                Me("F3Sel2I") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property F3Sel3I() As Integer
            Get
                Return CType(Me("F3Sel3I"),Integer)
            End Get
            Set
                Me("F3Sel3I") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property F3Sel4I() As Integer
            Get
                Return CType(Me("F3Sel4I"),Integer)
            End Get
            Set
                Me("F3Sel4I") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Hymn")>  _
        Public Property F4Text() As String
            Get
                Return CType(Me("F4Text"),String)
            End Get
            Set
                Me("F4Text") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property F4Sel1T() As String
            Get
                Return CType(Me("F4Sel1T"),String)
            End Get
            Set
                Me("F4Sel1T") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property F4Sel2T() As String
            Get
                Return CType(Me("F4Sel2T"),String)
            End Get
            Set
                Me("F4Sel2T") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property F4Sel3T() As String
            Get
                Return CType(Me("F4Sel3T"),String)
            End Get
            Set
                Me("F4Sel3T") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property F4Sel4T() As String
            Get
                Return CType(Me("F4Sel4T"),String)
            End Get
            Set
                Me("F4Sel4T") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property F4FW() As Integer
            Get
                Return CType(Me("F4FW"),Integer)
            End Get
            Set
                Me("F4FW") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property F4NW() As Integer
            Get
                Return CType(Me("F4NW"),Integer)
            End Get
            Set
                Me("F4NW") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property F4Rpts() As Integer
            Get
                Return CType(Me("F4Rpts"),Integer)
            End Get
            Set
                Me("F4Rpts") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property F4Sel1I() As Integer
            Get
                Return CType(Me("F4Sel1I"),Integer)
            End Get
            Set
                Me("F4Sel1I") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property F4Sel2I() As Integer
            Get
                Return CType(Me("F4Sel2I"),Integer)
            End Get
            Set
                Me("F4Sel2I") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property F4Sel3I() As Integer
            Get
                Return CType(Me("F4Sel3I"),Integer)
            End Get
            Set
                Me("F4Sel3I") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property F4Sel4I() As Integer
            Get
                Return CType(Me("F4Sel4I"),Integer)
            End Get
            Set
                Me("F4Sel4I") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Fnc5")>  _
        Public Property F5Text() As String
            Get
                Return CType(Me("F5Text"),String)
            End Get
            Set
                Me("F5Text") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property F5Sel1T() As String
            Get
                Return CType(Me("F5Sel1T"),String)
            End Get
            Set
                Me("F5Sel1T") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property F5Sel2T() As String
            Get
                Return CType(Me("F5Sel2T"),String)
            End Get
            Set
                Me("F5Sel2T") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property F5Sel3T() As String
            Get
                Return CType(Me("F5Sel3T"),String)
            End Get
            Set
                Me("F5Sel3T") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property F5Sel4T() As String
            Get
                Return CType(Me("F5Sel4T"),String)
            End Get
            Set
                Me("F5Sel4T") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property F5FW() As Integer
            Get
                Return CType(Me("F5FW"),Integer)
            End Get
            Set
                Me("F5FW") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property F5NW() As Integer
            Get
                Return CType(Me("F5NW"),Integer)
            End Get
            Set
                Me("F5NW") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property F5Rpts() As Integer
            Get
                Return CType(Me("F5Rpts"),Integer)
            End Get
            Set
                Me("F5Rpts") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property F5Sel1I() As Integer
            Get
                Return CType(Me("F5Sel1I"),Integer)
            End Get
            Set
                Me("F5Sel1I") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property F5Sel2I() As Integer
            Get
                Return CType(Me("F5Sel2I"),Integer)
            End Get
            Set
                Me("F5Sel2I") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property F5Sel3I() As Integer
            Get
                Return CType(Me("F5Sel3I"),Integer)
            End Get
            Set
                Me("F5Sel3I") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property F5Sel4I() As Integer
            Get
                Return CType(Me("F5Sel4I"),Integer)
            End Get
            Set
                Me("F5Sel4I") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Fnc6")>  _
        Public Property F6Text() As String
            Get
                Return CType(Me("F6Text"),String)
            End Get
            Set
                Me("F6Text") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property F6Sel1T() As String
            Get
                Return CType(Me("F6Sel1T"),String)
            End Get
            Set
                Me("F6Sel1T") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property F6Sel2T() As String
            Get
                Return CType(Me("F6Sel2T"),String)
            End Get
            Set
                Me("F6Sel2T") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property F6Sel3T() As String
            Get
                Return CType(Me("F6Sel3T"),String)
            End Get
            Set
                Me("F6Sel3T") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property F6Sel4T() As String
            Get
                Return CType(Me("F6Sel4T"),String)
            End Get
            Set
                Me("F6Sel4T") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property F6FW() As Integer
            Get
                Return CType(Me("F6FW"),Integer)
            End Get
            Set
                Me("F6FW") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property F6NW() As Integer
            Get
                Return CType(Me("F6NW"),Integer)
            End Get
            Set
                Me("F6NW") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property F6Rpts() As Integer
            Get
                Return CType(Me("F6Rpts"),Integer)
            End Get
            Set
                Me("F6Rpts") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property F6Sel1I() As Integer
            Get
                Return CType(Me("F6Sel1I"),Integer)
            End Get
            Set
                Me("F6Sel1I") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property F6Sel2I() As Integer
            Get
                Return CType(Me("F6Sel2I"),Integer)
            End Get
            Set
                Me("F6Sel2I") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property F6Sel3I() As Integer
            Get
                Return CType(Me("F6Sel3I"),Integer)
            End Get
            Set
                Me("F6Sel3I") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property F6Sel4I() As Integer
            Get
                Return CType(Me("F6Sel4I"),Integer)
            End Get
            Set
                Me("F6Sel4I") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Fnc7")>  _
        Public Property F7Text() As String
            Get
                Return CType(Me("F7Text"),String)
            End Get
            Set
                Me("F7Text") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property F7Sel1T() As String
            Get
                Return CType(Me("F7Sel1T"),String)
            End Get
            Set
                Me("F7Sel1T") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property F7Sel2T() As String
            Get
                Return CType(Me("F7Sel2T"),String)
            End Get
            Set
                Me("F7Sel2T") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property F7Sel3T() As String
            Get
                Return CType(Me("F7Sel3T"),String)
            End Get
            Set
                Me("F7Sel3T") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property F7Sel4T() As String
            Get
                Return CType(Me("F7Sel4T"),String)
            End Get
            Set
                Me("F7Sel4T") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property F7FW() As Integer
            Get
                Return CType(Me("F7FW"),Integer)
            End Get
            Set
                Me("F7FW") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property F7NW() As Integer
            Get
                Return CType(Me("F7NW"),Integer)
            End Get
            Set
                Me("F7NW") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property F7Rpts() As Integer
            Get
                Return CType(Me("F7Rpts"),Integer)
            End Get
            Set
                Me("F7Rpts") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property F7Sel1I() As Integer
            Get
                Return CType(Me("F7Sel1I"),Integer)
            End Get
            Set
                Me("F7Sel1I") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property F7Sel2I() As Integer
            Get
                Return CType(Me("F7Sel2I"),Integer)
            End Get
            Set
                Me("F7Sel2I") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property F7Sel3I() As Integer
            Get
                Return CType(Me("F7Sel3I"),Integer)
            End Get
            Set
                Me("F7Sel3I") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property F7Sel4I() As Integer
            Get
                Return CType(Me("F7Sel4I"),Integer)
            End Get
            Set
                Me("F7Sel4I") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Fnc8")>  _
        Public Property F8Text() As String
            Get
                Return CType(Me("F8Text"),String)
            End Get
            Set
                Me("F8Text") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property F8Sel1T() As String
            Get
                Return CType(Me("F8Sel1T"),String)
            End Get
            Set
                Me("F8Sel1T") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property F8Sel2T() As String
            Get
                Return CType(Me("F8Sel2T"),String)
            End Get
            Set
                Me("F8Sel2T") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property F8Sel3T() As String
            Get
                Return CType(Me("F8Sel3T"),String)
            End Get
            Set
                Me("F8Sel3T") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property F8Sel4T() As String
            Get
                Return CType(Me("F8Sel4T"),String)
            End Get
            Set
                Me("F8Sel4T") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property F8FW() As Integer
            Get
                Return CType(Me("F8FW"),Integer)
            End Get
            Set
                Me("F8FW") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property F8NW() As Integer
            Get
                Return CType(Me("F8NW"),Integer)
            End Get
            Set
                Me("F8NW") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property F8Rpts() As Integer
            Get
                Return CType(Me("F8Rpts"),Integer)
            End Get
            Set
                Me("F8Rpts") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property F8Sel1I() As Integer
            Get
                Return CType(Me("F8Sel1I"),Integer)
            End Get
            Set
                Me("F8Sel1I") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property F8Sel2I() As Integer
            Get
                Return CType(Me("F8Sel2I"),Integer)
            End Get
            Set
                Me("F8Sel2I") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property F8Sel3I() As Integer
            Get
                Return CType(Me("F8Sel3I"),Integer)
            End Get
            Set
                Me("F8Sel3I") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property F8Sel4I() As Integer
            Get
                Return CType(Me("F8Sel4I"),Integer)
            End Get
            Set
                Me("F8Sel4I") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property TabSelected() As String
            Get
                Return CType(Me("TabSelected"),String)
            End Get
            Set
                Me("TabSelected") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property TimeStikeIndex() As Integer
            Get
                Return CType(Me("TimeStikeIndex"),Integer)
            End Get
            Set
                Me("TimeStikeIndex") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property TSTKSel1() As String
            Get
                Return CType(Me("TSTKSel1"),String)
            End Get
            Set
                Me("TSTKSel1") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property TSTKSel2() As String
            Get
                Return CType(Me("TSTKSel2"),String)
            End Get
            Set
                Me("TSTKSel2") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property TSTKSel3() As String
            Get
                Return CType(Me("TSTKSel3"),String)
            End Get
            Set
                Me("TSTKSel3") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property TSTKSel4() As String
            Get
                Return CType(Me("TSTKSel4"),String)
            End Get
            Set
                Me("TSTKSel4") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property DaystoSynch() As Decimal
            Get
                Return CType(Me("DaystoSynch"),Decimal)
            End Get
            Set
                Me("DaystoSynch") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property CallSettingsUpgrade() As Boolean
            Get
                Return CType(Me("CallSettingsUpgrade"),Boolean)
            End Get
            Set
                Me("CallSettingsUpgrade") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("12AM")>  _
        Public Property TimetoSynch() As String
            Get
                Return CType(Me("TimetoSynch"),String)
            End Get
            Set
                Me("TimetoSynch") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property LastSynch() As Date
            Get
                Return CType(Me("LastSynch"),Date)
            End Get
            Set
                Me("LastSynch") = value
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
        Friend ReadOnly Property Settings() As Global.Settings.My.MySettings
            Get
                Return Global.Settings.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
