Imports System.IO
Imports MillCom

' The device stand-in keeps one unit per process: tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Opens the unit on the device stand-in (stubs/ftd2xx) with a fresh memory image, as the suite
''' opens it, and gives each test a fresh root folder.
''' </summary>
Public Module TestUnit

    Public Function NewTempDir() As String
        Dim dir As String = Path.Combine(Path.GetTempPath(), "millsuite-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Return dir
    End Function

    ''' <summary>Names a fresh memory image for the next open of the unit.</summary>
    Public Sub NewImage()
        Environment.SetEnvironmentVariable("MILL_IMAGE", Path.Combine(NewTempDir(), "unit.img"))
    End Sub

    ''' <summary>A fresh image file, then New MILLENNIUMCOM and Initialize_Device(0) (normal mode).</summary>
    Public Function OpenUnit() As MILLENNIUMCOM
        NewImage()
        Dim m As New MILLENNIUMCOM
        m.Initialize_Device(0)
        Return m
    End Function

    ''' <summary>The suite's main form on that unit, as the tools get it for MyMillSuite (not shown).</summary>
    Public Function NewSuite(ByVal unit As MILLENNIUMCOM) As MillSuite.MillSuite
        Dim suite As New MillSuite.MillSuite
        suite.MyMillCom = unit
        Return suite
    End Function

    ''' <summary>Points Globals.MyGlobals.RootFileDir at a fresh folder and returns it.</summary>
    Public Function NewRootDir() As String
        Globals.MyGlobals.RootFileDir = NewTempDir()
        Return Globals.MyGlobals.RootFileDir
    End Function

End Module
