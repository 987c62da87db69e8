Option Strict On
Option Explicit On


Namespace My
    
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "8.0.0.0"),  _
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
         Global.System.Configuration.DefaultSettingValueAttribute("Normal")>  _
        Public Property MainWindowState() As Global.System.Windows.Forms.FormWindowState
            Get
                Return CType(Me("MainWindowState"),Global.System.Windows.Forms.FormWindowState)
            End Get
            Set
                Me("MainWindowState") = value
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
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property ShowWinPanel() As Boolean
            Get
                Return CType(Me("ShowWinPanel"),Boolean)
            End Get
            Set
                Me("ShowWinPanel") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property VertLayout() As Boolean
            Get
                Return CType(Me("VertLayout"),Boolean)
            End Get
            Set
                Me("VertLayout") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("200")>  _
        Public Property KeyRate() As Integer
            Get
                Return CType(Me("KeyRate"),Integer)
            End Get
            Set
                Me("KeyRate") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("250")>  _
        Public Property DisplayRate() As Integer
            Get
                Return CType(Me("DisplayRate"),Integer)
            End Get
            Set
                Me("DisplayRate") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("100")>  _
        Public Property ButtonHeight() As Integer
            Get
                Return CType(Me("ButtonHeight"),Integer)
            End Get
            Set
                Me("ButtonHeight") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("100")>  _
        Public Property ButtonWidth() As Integer
            Get
                Return CType(Me("ButtonWidth"),Integer)
            End Get
            Set
                Me("ButtonWidth") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("<TableLayoutPanelCellPosition><Column>0</Column><Row>0</Row></TableLayoutPanelCellPosition>")>  _
        Public Property button1Pos() As Global.System.Windows.Forms.TableLayoutPanelCellPosition
            Get
                Return CType(Me("button1Pos"),Global.System.Windows.Forms.TableLayoutPanelCellPosition)
            End Get
            Set
                Me("button1Pos") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("<TableLayoutPanelCellPosition><Column>1</Column><Row>0</Row></TableLayoutPanelCellPosition>")>  _
        Public Property button2Pos() As Global.System.Windows.Forms.TableLayoutPanelCellPosition
            Get
                Return CType(Me("button2Pos"),Global.System.Windows.Forms.TableLayoutPanelCellPosition)
            End Get
            Set
                Me("button2Pos") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("<TableLayoutPanelCellPosition><Column>2</Column><Row>0</Row></TableLayoutPanelCellPosition>")>  _
        Public Property button3Pos() As Global.System.Windows.Forms.TableLayoutPanelCellPosition
            Get
                Return CType(Me("button3Pos"),Global.System.Windows.Forms.TableLayoutPanelCellPosition)
            End Get
            Set
                Me("button3Pos") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("<TableLayoutPanelCellPosition><Column>3</Column><Row>0</Row></TableLayoutPanelCellPosition>")>  _
        Public Property button4Pos() As Global.System.Windows.Forms.TableLayoutPanelCellPosition
            Get
                Return CType(Me("button4Pos"),Global.System.Windows.Forms.TableLayoutPanelCellPosition)
            End Get
            Set
                Me("button4Pos") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("<TableLayoutPanelCellPosition><Column>0</Column><Row>1</Row></TableLayoutPanelCellPosition>")>  _
        Public Property button5Pos() As Global.System.Windows.Forms.TableLayoutPanelCellPosition
            Get
                Return CType(Me("button5Pos"),Global.System.Windows.Forms.TableLayoutPanelCellPosition)
            End Get
            Set
                Me("button5Pos") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("<TableLayoutPanelCellPosition><Column>1</Column><Row>1</Row></TableLayoutPanelCellPosition>")>  _
        Public Property button6Pos() As Global.System.Windows.Forms.TableLayoutPanelCellPosition
            Get
                Return CType(Me("button6Pos"),Global.System.Windows.Forms.TableLayoutPanelCellPosition)
            End Get
            Set
                Me("button6Pos") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("<TableLayoutPanelCellPosition><Column>2</Column><Row>1</Row></TableLayoutPanelCellPosition>")>  _
        Public Property button7Pos() As Global.System.Windows.Forms.TableLayoutPanelCellPosition
            Get
                Return CType(Me("button7Pos"),Global.System.Windows.Forms.TableLayoutPanelCellPosition)
            End Get
            Set
                Me("button7Pos") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("<TableLayoutPanelCellPosition><Column>3</Column><Row>1</Row></TableLayoutPanelCellPosition>")>  _
        Public Property button8Pos() As Global.System.Windows.Forms.TableLayoutPanelCellPosition
            Get
                Return CType(Me("button8Pos"),Global.System.Windows.Forms.TableLayoutPanelCellPosition)
            End Get
            Set
                Me("button8Pos") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("<TableLayoutPanelCellPosition><Column>0</Column><Row>2</Row></TableLayoutPanelCellPosition>")>  _
        Public Property button9Pos() As Global.System.Windows.Forms.TableLayoutPanelCellPosition
            Get
                Return CType(Me("button9Pos"),Global.System.Windows.Forms.TableLayoutPanelCellPosition)
            End Get
            Set
                Me("button9Pos") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("<TableLayoutPanelCellPosition><Column>1</Column><Row>2</Row></TableLayoutPanelCellPosition>")>  _
        Public Property button10Pos() As Global.System.Windows.Forms.TableLayoutPanelCellPosition
            Get
                Return CType(Me("button10Pos"),Global.System.Windows.Forms.TableLayoutPanelCellPosition)
            End Get
            Set
                Me("button10Pos") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("<TableLayoutPanelCellPosition><Column>2</Column><Row>2</Row></TableLayoutPanelCellPosition>")>  _
        Public Property button11Pos() As Global.System.Windows.Forms.TableLayoutPanelCellPosition
            Get
                Return CType(Me("button11Pos"),Global.System.Windows.Forms.TableLayoutPanelCellPosition)
            End Get
            Set
                Me("button11Pos") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("<TableLayoutPanelCellPosition><Column>3</Column><Row>2</Row></TableLayoutPanelCellPosition>")>  _
        Public Property button12Pos() As Global.System.Windows.Forms.TableLayoutPanelCellPosition
            Get
                Return CType(Me("button12Pos"),Global.System.Windows.Forms.TableLayoutPanelCellPosition)
            End Get
            Set
                Me("button12Pos") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("<TableLayoutPanelCellPosition><Column>5</Column><Row>0</Row></TableLayoutPanelCellPosition>")>  _
        Public Property button13Pos() As Global.System.Windows.Forms.TableLayoutPanelCellPosition
            Get
                Return CType(Me("button13Pos"),Global.System.Windows.Forms.TableLayoutPanelCellPosition)
            End Get
            Set
                Me("button13Pos") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("<TableLayoutPanelCellPosition><Column>5</Column><Row>2</Row></TableLayoutPanelCellPosition>")>  _
        Public Property button14Pos() As Global.System.Windows.Forms.TableLayoutPanelCellPosition
            Get
                Return CType(Me("button14Pos"),Global.System.Windows.Forms.TableLayoutPanelCellPosition)
            End Get
            Set
                Me("button14Pos") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("<TableLayoutPanelCellPosition><Column>4</Column><Row>1</Row></TableLayoutPanelCellPosition>")>  _
        Public Property button15Pos() As Global.System.Windows.Forms.TableLayoutPanelCellPosition
            Get
                Return CType(Me("button15Pos"),Global.System.Windows.Forms.TableLayoutPanelCellPosition)
            End Get
            Set
                Me("button15Pos") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("<TableLayoutPanelCellPosition><Column>6</Column><Row>1</Row></TableLayoutPanelCellPosition>")>  _
        Public Property button16Pos() As Global.System.Windows.Forms.TableLayoutPanelCellPosition
            Get
                Return CType(Me("button16Pos"),Global.System.Windows.Forms.TableLayoutPanelCellPosition)
            End Get
            Set
                Me("button16Pos") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("<TableLayoutPanelCellPosition><Column>4</Column><Row>0</Row></TableLayoutPanelCellPosition>")>  _
        Public Property button17Pos() As Global.System.Windows.Forms.TableLayoutPanelCellPosition
            Get
                Return CType(Me("button17Pos"),Global.System.Windows.Forms.TableLayoutPanelCellPosition)
            End Get
            Set
                Me("button17Pos") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("<TableLayoutPanelCellPosition><Column>6</Column><Row>0</Row></TableLayoutPanelCellPosition>")>  _
        Public Property button18Pos() As Global.System.Windows.Forms.TableLayoutPanelCellPosition
            Get
                Return CType(Me("button18Pos"),Global.System.Windows.Forms.TableLayoutPanelCellPosition)
            End Get
            Set
                Me("button18Pos") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("<TableLayoutPanelCellPosition><Column>5</Column><Row>1</Row></TableLayoutPanelCellPosition>")>  _
        Public Property button19Pos() As Global.System.Windows.Forms.TableLayoutPanelCellPosition
            Get
                Return CType(Me("button19Pos"),Global.System.Windows.Forms.TableLayoutPanelCellPosition)
            End Get
            Set
                Me("button19Pos") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("<TableLayoutPanelCellPosition><Column>4</Column><Row>2</Row></TableLayoutPanelCellPosition>")>  _
        Public Property button20Pos() As Global.System.Windows.Forms.TableLayoutPanelCellPosition
            Get
                Return CType(Me("button20Pos"),Global.System.Windows.Forms.TableLayoutPanelCellPosition)
            End Get
            Set
                Me("button20Pos") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("<TableLayoutPanelCellPosition><Column>6</Column><Row>2</Row></TableLayoutPanelCellPosition>")>  _
        Public Property button21Pos() As Global.System.Windows.Forms.TableLayoutPanelCellPosition
            Get
                Return CType(Me("button21Pos"),Global.System.Windows.Forms.TableLayoutPanelCellPosition)
            End Get
            Set
                Me("button21Pos") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("<TableLayoutPanelCellPosition><Column>0</Column><Row>3</Row></TableLayoutPanelCellPosition>")>  _
        Public Property button22Pos() As Global.System.Windows.Forms.TableLayoutPanelCellPosition
            Get
                Return CType(Me("button22Pos"),Global.System.Windows.Forms.TableLayoutPanelCellPosition)
            End Get
            Set
                Me("button22Pos") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("<TableLayoutPanelCellPosition><Column>1</Column><Row>3</Row></TableLayoutPanelCellPosition>")>  _
        Public Property button23Pos() As Global.System.Windows.Forms.TableLayoutPanelCellPosition
            Get
                Return CType(Me("button23Pos"),Global.System.Windows.Forms.TableLayoutPanelCellPosition)
            End Get
            Set
                Me("button23Pos") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("<TableLayoutPanelCellPosition><Column>2</Column><Row>3</Row></TableLayoutPanelCellPosition>")>  _
        Public Property button24Pos() As Global.System.Windows.Forms.TableLayoutPanelCellPosition
            Get
                Return CType(Me("button24Pos"),Global.System.Windows.Forms.TableLayoutPanelCellPosition)
            End Get
            Set
                Me("button24Pos") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("<TableLayoutPanelCellPosition><Column>3</Column><Row>3</Row></TableLayoutPanelCellPosition>")>  _
        Public Property button25Pos() As Global.System.Windows.Forms.TableLayoutPanelCellPosition
            Get
                Return CType(Me("button25Pos"),Global.System.Windows.Forms.TableLayoutPanelCellPosition)
            End Get
            Set
                Me("button25Pos") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("<TableLayoutPanelCellPosition><Column>4</Column><Row>3</Row></TableLayoutPanelCellPosition>")>  _
        Public Property button26Pos() As Global.System.Windows.Forms.TableLayoutPanelCellPosition
            Get
                Return CType(Me("button26Pos"),Global.System.Windows.Forms.TableLayoutPanelCellPosition)
            End Get
            Set
                Me("button26Pos") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("<TableLayoutPanelCellPosition><Column>5</Column><Row>3</Row></TableLayoutPanelCellPosition>")>  _
        Public Property button27Pos() As Global.System.Windows.Forms.TableLayoutPanelCellPosition
            Get
                Return CType(Me("button27Pos"),Global.System.Windows.Forms.TableLayoutPanelCellPosition)
            End Get
            Set
                Me("button27Pos") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("<TableLayoutPanelCellPosition><Column>6</Column><Row>3</Row></TableLayoutPanelCellPosition>")>  _
        Public Property button28Pos() As Global.System.Windows.Forms.TableLayoutPanelCellPosition
            Get
                Return CType(Me("button28Pos"),Global.System.Windows.Forms.TableLayoutPanelCellPosition)
            End Get
            Set
                Me("button28Pos") = value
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
        Friend ReadOnly Property Settings() As Global.RemoteControl.My.MySettings
            Get
                Return Global.RemoteControl.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
