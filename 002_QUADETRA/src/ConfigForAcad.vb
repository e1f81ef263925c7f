' Finds installed releases of the host CAD application in the registry and registers or removes
' the plugin's two command modules under each release's Applications key. collectAcApps rebuilds
' the shared myAcApps list. fillAppList shows that list as checkable items on ConfigForm, and
' configApps later reads those items back, so the list must be filled first. Errors are swallowed
' throughout, so failures surface only through registerPlugin's Boolean, which configPlugin
' combines.
Option Compare Text
Imports System.IO
Imports Microsoft.Win32

Public Module ConfigForAcad
    ''' <summary>
    ''' One found release: product name, release key such as R19.0, this process's bitness, registry
    ''' path, and whether the plugin key existed when the list was built.
    ''' </summary>
    Public Structure acApp
        Public name As String
        Public release As String
        Public bit As Int32
        Public regpath As String
        Public isConfigured As Boolean
    End Structure
    Public myAcApps As New List(Of acApp)

    Public Sub fillAppList()

        Dim lvi As ListViewItem
        Dim myApp As acApp

        collectAcApps()

        ConfigForm.AppList.Items.Clear()
        For Each myApp In myAcApps
            lvi = ConfigForm.AppList.Items.Add(myApp.name)
            lvi.Tag = myApp
            lvi.Checked = myApp.isConfigured

        Next
    End Sub
    Public Sub configApps()
        Dim msg, msg1, msg2, msg3 As String
        Dim myApp As acApp
        Dim lvi As ListViewItem

        msg = ""
        msg1 = ""
        msg2 = ""
        msg3 = ""
        ' Checked items are registered and sorted into the configured or failed message; unchecked
        ' items are unregistered, and listed as unconfigured only if they were registered when the
        ' list was built.
        For Each lvi In ConfigForm.AppList.Items

            myApp = lvi.Tag
            If lvi.Checked Then
                If configPlugin(myApp) Then
                    msg1 = msg1 & "  " & myApp.name & vbCr
                Else
                    msg3 = msg3 & "  " & myApp.name & vbCr
                End If

            Else
                Call unconfigPlugin(myApp)
                If myApp.isConfigured Then msg2 = msg2 & "  " & myApp.name & vbCr
            End If
        Next
        If msg1 <> "" Then msg = msg & "Configured 5D.Tools for " & vbCr & msg1
        If msg1 <> "" And msg2 <> "" Then msg = msg & vbCr
        If msg2 <> "" Then msg = msg & "Unconfigured 5D.Tools for " & vbCr & msg2
        ' Tests the whole message rather than msg2, so the failed section is set apart from either
        ' earlier section, e.g. with only configured and failed entries.
        If msg <> "" And msg3 <> "" Then msg = msg & vbCr
        If msg3 <> "" Then msg = msg & "Could not configure 5D.Tools for " & vbCr & msg3
        ' Every checked item lands in msg1 or msg3, so both are empty only when nothing was
        ' checked; only then are the user data folders deleted.
        If msg1 = "" And msg3 = "" Then Call removeUserData()

        If msg <> "" Then MsgBox(msg, MsgBoxStyle.OkOnly, "5D.Tools Configuration")

    End Sub
    Public Sub configAllApps()
        Dim myAcApp As acApp
        Call collectAcApps()

        For Each myAcApp In myAcApps
            Call configPlugin(myAcApp)
        Next
    End Sub
    Public Sub unconfigAllApps()
        Dim myAcApp As acApp
        Call collectAcApps()

        For Each myAcApp In myAcApps
            Call unconfigPlugin(myAcApp)
        Next

        Call removeUserData()
    End Sub
    Private Sub collectAcApps()
        ' A failing registry read does not raise here; the list may then be missing releases.
        On Error Resume Next
        Dim acad, keyValue, SoftKey As String
        Dim isConfigured As Boolean
        Dim tmpKey As RegistryKey
        Dim myAcApp As acApp

        myAcApps.Clear()
        Dim bit As Integer
        ' Bitness is that of this running process, not of the CAD install: 4-byte pointers give
        ' 32, 8-byte give 64, and every entry gets the same value.
        If IntPtr.Size = 4 Then
            bit = 32
        ElseIf IntPtr.Size = 8 Then
            bit = 64
        End If
        acad = "Software\\Autodesk\\AutoCAD"
        Dim products = RegistryFuncs.GetSubKeys(acad)

        If Not products Is Nothing Then
            For Each product As String In products
                ' Option Compare Text makes this a case-insensitive string comparison, so R18.0,
                ' R19.1 and r20.0 pass while R17.2 does not.
                If product >= "R18.0" Then
                    Dim versions() As String = RegistryFuncs.GetSubKeys(acad & "\\" & product)
                    For Each version As String In versions
                        SoftKey = (acad & "\\" & product & "\\" & version)
                        keyValue = RegistryFuncs.GetKeyValue(SoftKey, "ProductName")
                        If Not keyValue Is Nothing Then
                            If keyValue <> "" Then
                                tmpKey = RegistryFuncs.GetKey(SoftKey & "\\Applications\\5DTools")
                                ' A release counts as configured when its Applications key already
                                ' holds the main plugin subkey; the key is opened only for this
                                ' test and closed straight away.
                                isConfigured = Not tmpKey Is Nothing
                                If isConfigured Then tmpKey.Close()
                                myAcApp = Nothing
                                myAcApp.name = keyValue
                                myAcApp.release = product
                                myAcApp.bit = bit
                                myAcApp.regpath = SoftKey
                                myAcApp.isConfigured = isConfigured
                                myAcApps.Add(myAcApp)
                            End If
                        End If
                    Next
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Registers both modules under the release's Applications key; True only when both
    ''' registrations succeed.
    ''' </summary>
    Private Function configPlugin(ByVal a As acApp) As Boolean
        On Error Resume Next
        Dim keyAcad, relStr, verStr, plugName, plugDescr, plugFile, commands(), appFolder As String
        verStr = Mid(a.release, 2, 2) ' R19.0 -> 19, R18.2 -> 18

        relStr = ""
        keyAcad = a.regpath & "\\Applications"
        ' The install folder is read from the registry view for the stored bitness; Bin is
        ' appended directly, so the value must end with a separator.
        appFolder = RegistryFuncs.ReadSoftwareKeyValue("daldeRo\\5D.Tools for AutoCAD", "Location", a.bit)
        '*** For 5D.Tools AutoCAD
        plugName = "5DTools"
        plugDescr = "5D.Tools for AutoCAD - Command Module"
        plugFile = appFolder & "Bin" & Path.DirectorySeparatorChar & "5DToolsAutoCAD" & verStr & relStr & ".dll"
        commands = New String() {"5DMENU", "5DHELP", "5DLANGUAGE", "5DABOUT", "5DUPDATE",
                                "5DLOAD", "-5DLOAD",
                                "5DBLOCK", "-5DBLOCK",
                                "5DEQUIP", "-5DEQUIP",
                                "5DXREF", "-5DXREF",
                                "5DDWG", "-5DDWG",
                                "5DSECTION", "-5DSECTION",
                                "5DEXPORT"}
        configPlugin = registerPlugin(keyAcad, plugName, plugDescr, plugFile, commands)

        '*** For 5D.Tools Sheet Set AutoCAD
        plugName = "5DToolsSheetSet"
        plugDescr = "5D.Tools for AutoCAD - SheetSet Command Module"
        plugFile = appFolder & "Bin" & Path.DirectorySeparatorChar & "5DSheetSet" & verStr & relStr & ".dll"
        commands = New String() {"5DSHEETSET"}
        ' And evaluates both sides, so the sheet-set module is registered even if the main one
        ' failed.
        configPlugin = configPlugin And registerPlugin(keyAcad, plugName, plugDescr, plugFile, commands)
    End Function
    Private Sub unconfigPlugin(ByVal a As acApp)
        On Error Resume Next
        '*** For 5D.Tools AutoCAD
        Dim key = a.regpath & "\\Applications"
        Call unregisterPlugin(key, "5DTools")

        '*** For 5D.Tools Sheet Set AutoCAD
        Call unregisterPlugin(key, "5DToolsSheetSet")
    End Sub

    ''' <summary>
    ''' Creates or opens the plugin subkey and writes its description, loader file, load flags and
    ''' command list, overwriting same-named values.
    ''' </summary>
    Public Function registerPlugin(ByVal AppPath As String, ByVal plugName As String, ByVal plugDescr As String, ByVal plugFile As String, ByVal commands() As String) As Boolean
        On Error Resume Next
        Dim myKey As RegistryKey
        Dim cs As String

        ' Writes under HKEY_LOCAL_MACHINE with write access; if the open fails, every later step
        ' errors and is skipped, and False is returned.
        myKey = Registry.LocalMachine.OpenSubKey(AppPath, RegistryKeyPermissionCheck.ReadWriteSubTree)
        Dim myPlug As RegistryKey = myKey.CreateSubKey(plugName)
        myPlug.SetValue("DESCRIPTION", plugDescr, RegistryValueKind.String)
        myPlug.SetValue("LOADER", plugFile, RegistryValueKind.String)
        myPlug.SetValue("LOADCTRLS", 2, RegistryValueKind.DWord)
        myPlug.SetValue("MANAGED", 1, RegistryValueKind.DWord)
        Dim myCommands As RegistryKey = myPlug.CreateSubKey("Commands")
        For Each cs In commands
            myCommands.SetValue(cs, cs, RegistryValueKind.String)
        Next
        myCommands.Close()
        myPlug.Close()
        myKey.Close()
        Return Err.Number = 0
    End Function
    Public Function unregisterPlugin(ByVal AppPath As String, ByVal plugName As String) As Boolean
        On Error Resume Next
        Dim key As RegistryKey

        key = Registry.LocalMachine.OpenSubKey(AppPath, RegistryKeyPermissionCheck.ReadWriteSubTree)
        key.DeleteSubKeyTree(plugName)
        key.Close()
    End Function

    ''' <summary>
    ''' Deletes the per-user and machine-wide data folders recursively; a missing folder throws,
    ''' which Resume Next skips, so the second deletion is still tried.
    ''' </summary>
    Public Sub removeUserData()
        On Error Resume Next

        Dim fName, appDataDir, publicDataDir As String
        fName = "daldeRo" & Path.DirectorySeparatorChar & "5D.Tools for AutoCAD"

        appDataDir = Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData)
        Dim appPath As String = Path.Combine(appDataDir, fName)
        Directory.Delete(appPath, True)

        publicDataDir = Environment.GetFolderPath(System.Environment.SpecialFolder.CommonApplicationData)
        Dim publicPath As String = Path.Combine(publicDataDir, fName)
        Directory.Delete(publicPath, True)

    End Sub
End Module
