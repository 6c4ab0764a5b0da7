' Removes a named toolbar group from several Solid Edge environments, both from the running
' application and from the per-user registry. The module constructor sets up an install-data COM
' object and the group name, which every later step reads. Main wraps DelCommandBar in console
' messages. DelCommandBar gets an application and passes each environment name to Del, which
' deletes the command bar through COM and then the matching Toolbars registry subkeys. It quits
' the application only if it started that instance itself.
Imports System
Imports Microsoft.Win32

Namespace Del_AddInsIcon
Module Module1
    
    ''' <summary>
    ''' DelRegistry asks this object for the major version that selects the registry path.
    ''' </summary>
    Private seInstall As SEInstallDataLib.SEInstallData
    Private groupName As String
    ''' <summary>
    ''' The module constructor runs before Main first reads groupName, so both fields are set before
    ''' any deletion runs.
    ''' </summary>
    Sub New()
        Dim guid As New Guid("42E042A6-18A0-11D5-BBB2-00C04F79BEA5")
        seInstall = System.Activator.CreateInstance(System.Type.GetTypeFromCLSID(guid))
        groupName = "DORRINO Utility" 
    End Sub

    Sub Main()
        Console.WriteLine("Starts " & groupName & " icon deletion.")
        System.Threading.Thread.Sleep(1000)
        DelCommandBar()
        Console.WriteLine(groupName & " Icon deletion is complete.")
        System.Threading.Thread.Sleep(1000)
    End Sub

    Private Sub DelCommandBar()
        Dim objApp As SolidEdgeFramework.Application = Nothing
        Dim objEnvironment As SolidEdgeFramework.Environment = Nothing

        Dim newInstance As Boolean = False

        Try
            'Grab the active Solid Edge if it is running
            objApp = _
                System.Runtime.InteropServices.Marshal.GetActiveObject(
                  "SolidEdge.Application")
        Catch ex As System.Exception
            'If SE is not running
            Console.WriteLine("SolidEdge를 실행 합니다. 장비에 따라 시간이 오래 걸릴 수 있습니다.")
            ' Reached only when no running instance could be obtained. newInstance records that
            ' this program started the application, so it can close it later.
            objApp = System.Activator.CreateInstance(System.Type.GetTypeFromProgID("SolidEdge.Application"))
            newInstance = True
        End Try

        ' Each call clears the group from one environment's command bars and then from that
        ' environment's registry key.
        Del(objApp, "Detail")
        Console.WriteLine("Detail단 삭제 완료.")
        Del(objApp, "Assembly")
        Console.WriteLine("Removed from Assembly position.")
        Del(objApp, "Part")
        Console.WriteLine("Removed from Part position.")
        Del(objApp, "DMPart")
        Console.WriteLine("Removed from DMPart position.")
        Del(objApp, "SheetMetal")
        Console.WriteLine("Removed from SheetMetal position.")

        ' A session that was already running is left open.
        If newInstance Then
            objApp.Quit()
        End If
    End Sub
    
    Private Sub Del(objApp As SolidEdgeFramework.Application, envName As String)
        DelProcess(objApp.Environments.Item(envName))            
        DelRegistry(envName)
    End Sub

    Private Sub DelRegistry(envName As String)
        ' The version number becomes part of the key path; for example, a version of 7 with
        ' envName Part gives ...\Version 7\Part\Toolbars.
        Dim majorVersion As String = seInstall.GetMajorVersion.ToString
        Dim rootReg As RegistryKey = Registry.CurrentUser
        ' The key is opened writable because matching subkeys are deleted through this handle. A
        ' missing key yields Nothing, and nothing is removed.
        Dim toolbarsReg As RegistryKey = rootReg.OpenSubKey("Software\Unigraphics Solutions\Solid Edge\Version " & majorVersion & "\" & envName & "\Toolbars", True)
        
        If toolbarsReg IsNot Nothing Then
            If toolbarsReg.SubKeyCount > 0 Then
                ' The subkey names are captured up front, so deleting subkeys inside the loop
                ' walks a fixed list.
                Dim keyArray() As String = toolbarsReg.GetSubKeyNames
                For i As Integer = 0 To keyArray.Length - 1
                    Dim barReg As RegistryKey = toolbarsReg.OpenSubKey(keyArray(i), True)
                    ' A subkey without a Name value reads as Nothing and is kept.
                    Dim name As String = barReg.GetValue("Name")
                    barReg.Close()
                    If name = groupName Then
                        toolbarsReg.DeleteSubKeyTree(keyArray(i))
                    End If
                Next                
            End If
            toolbarsReg.Close()
        End If
    End Sub

    Private Sub DelProcess(env As SolidEdgeFramework.Environment)
        Dim cBar As SolidEdgeFramework.CommandBar = env.CommandBars.Item(groupName)
        If cBar IsNot Nothing Then
            ' The bar is hidden before it is deleted. When the lookup yields Nothing, this
            ' environment is left unchanged.
            cBar.Visible = False
            cBar.Delete()
        End If
    End Sub
    
End Module
End Namespace
