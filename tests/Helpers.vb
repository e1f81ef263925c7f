Imports System.Windows.Forms
Imports Microsoft.Win32

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' What the tests share: this process's own Mono registry and user data folder, the folder the
''' program is built in, and message boxes closed by the test itself.
''' </summary>
Module Helpers
    Public ReadOnly TempRoot As String = Path.Combine(Path.GetTempPath(), "5dtests-" & Guid.NewGuid().ToString("N"))
    Public ReadOnly BinDir As String = Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly().Location)
    Public Const AcadKey As String = "Software\\Autodesk\\AutoCAD"

    Sub New()
        Environment.SetEnvironmentVariable("MONO_REGISTRY_PATH", Path.Combine(TempRoot, "registry"))
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Path.Combine(TempRoot, "config"))
    End Sub

    Private releaseCount As Integer

    ''' <summary>
    ''' Hides the releases that earlier tests added by emptying their ProductName. Mono keeps each key
    ''' it has opened in memory, so a key deleted under the program's feet would come back stale.
    ''' </summary>
    Public Sub ResetRegistry()
        Using k = Registry.LocalMachine.CreateSubKey("SOFTWARE\\daldeRo\\5D.Tools for AutoCAD")
            k.SetValue("Location", "/opt/5D.Tools/")
        End Using
        Using acad = Registry.LocalMachine.CreateSubKey(AcadKey)
            For Each release In acad.GetSubKeyNames()
                For Each product In acad.OpenSubKey(release).GetSubKeyNames()
                    Using k = Registry.LocalMachine.OpenSubKey(AcadKey & "\\" & release & "\\" & product, True)
                        k.SetValue("ProductName", "")
                    End Using
                Next
            Next
        End Using
    End Sub

    ''' <summary>Adds an AutoCAD release as its setup leaves it, under a new product key, and gives its key.</summary>
    Public Function AddRelease(release As String, productName As String, Optional configured As Boolean = False, Optional applications As Boolean = True) As String
        releaseCount += 1
        Dim keyPath As String = AcadKey & "\\" & release & "\\ACAD-" & releaseCount & ":409"
        Using k = Registry.LocalMachine.CreateSubKey(keyPath)
            If productName IsNot Nothing Then k.SetValue("ProductName", productName)
            If applications Then k.CreateSubKey(If(configured, "Applications\\5DTools", "Applications")).Close()
        End Using
        Return keyPath
    End Function

    ''' <summary>
    ''' Opens keyPath, then each of subKeys in turn, as the program does: Mono tells keys apart by the
    ''' path they were opened with, and only the program's own spelling shows what it has not yet
    ''' flushed to disk.
    ''' </summary>
    Private Function OpenKey(keyPath As String, subKeys As String()) As RegistryKey
        Dim k As RegistryKey = Registry.LocalMachine.OpenSubKey(keyPath)
        For Each name In subKeys
            If k Is Nothing Then Exit For
            k = k.OpenSubKey(name)
        Next
        Return k
    End Function

    Public Function ReadValue(name As String, keyPath As String, ParamArray subKeys As String()) As Object
        Dim k As RegistryKey = OpenKey(keyPath, subKeys)
        Return If(k Is Nothing, Nothing, k.GetValue(name))
    End Function

    Public Function KeyExists(keyPath As String, ParamArray subKeys As String()) As Boolean
        Return OpenKey(keyPath, subKeys) IsNot Nothing
    End Function

    ''' <summary>
    ''' Runs action and closes each message box it shows, giving their texts (Mono's message box
    ''' keeps its text in msgbox_text).
    ''' </summary>
    Public Function ClosingMessageBoxes(action As Action) As List(Of String)
        Dim texts As New List(Of String)
        Using t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
                                       If f.Modal Then
                                           texts.Add(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f))
                                           f.Close()
                                       End If
                                   Next
                               End Sub
            t.Start()
            action()
        End Using
        Return texts
    End Function
End Module
