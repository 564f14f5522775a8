' Creates Windows .lnk shortcut files through late-bound COM calls on a shell automation object.
' Both overloads follow the same order: create the COM object, ask it for a shortcut at the .lnk
' path, set the properties, call Save, then release the shortcut object before the shell object.
' Both use the running executable's icon. The second overload also passes an argument string and a
' working directory, builds the file name from a base name plus "_" plus the argument, and asks
' before overwriting. Any exception is swallowed and turned into an empty string.
Imports System.IO

Public Class C_FileUtil
    ''' <summary>
    ''' Creates targetDir if it does not exist and names the link after the source file, so
    ''' "C:\x\timer.exe" gives "timer.lnk" in targetDir. Unlike the other overload, it does not
    ''' check for an existing link first.
    ''' </summary>
    Public Shared Function MakeShortCut(srcFile As String, targetDir As String) As String
        Try
            If Not Directory.Exists(targetDir) Then
                Directory.CreateDirectory(targetDir)
            End If
            Dim slinkFile As String = Path.Combine(targetDir, Path.GetFileNameWithoutExtension(srcFile) + ".lnk")

            Dim shortname As String = Path.GetFileNameWithoutExtension(srcFile)

            Dim shell_type As Type = Type.GetTypeFromCLSID(New Guid("72C24DD5-D70A-438B-8A42-98424B88AFB8")) ' wsh
            Dim shell_obj As Object = Activator.CreateInstance(shell_type)
            Dim shcut_obj As Object = shell_type.InvokeMember("CreateShortcut", System.Reflection.BindingFlags.InvokeMethod, Nothing, shell_obj, New Object() {slinkFile})
            shell_type.InvokeMember("TargetPath", System.Reflection.BindingFlags.SetProperty, Nothing, shcut_obj, New Object() {srcFile})
            ' The "path,index" form picks an icon by index inside the file, and 0 is the
            ' executable's first icon.
            shell_type.InvokeMember("IconLocation", System.Reflection.BindingFlags.SetProperty, Nothing, shcut_obj, New Object() {Application.ExecutablePath + ",0"})

            shell_type.InvokeMember("Save", System.Reflection.BindingFlags.InvokeMethod, Nothing, shcut_obj, Nothing)
            ' Releasing the runtime wrappers frees the COM objects at once instead of waiting for
            ' garbage collection. If an earlier call throws, these lines are skipped.
            System.Runtime.InteropServices.Marshal.FinalReleaseComObject(shcut_obj)
            System.Runtime.InteropServices.Marshal.FinalReleaseComObject(shell_obj)
            Return slinkFile
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Both the name and the Arguments property use param. With src "C:\x\MultiTimer.exe" and param
    ''' "3", the link is "MultiTimer_3.lnk", or "Tea_3.lnk" when othername is "Tea". Unlike the
    ''' first overload, dist is not created here.
    ''' </summary>
    Public Shared Function MakeShortCut(src As String, dist As String, param As String, Optional othername As String = "") As String
        Try
            Dim slinkFile As String

            If (othername <> "") Then
                slinkFile = Path.Combine(dist, othername + "_" + param + ".lnk")
            Else
                slinkFile = Path.Combine(dist, Path.GetFileNameWithoutExtension(src) + "_" + param + ".lnk")
            End If

            ' Answering No returns before any COM work, so the existing link stays unchanged.
            ' Answering Yes lets Save replace it.
            If File.Exists(slinkFile) Then
                If System.Windows.Forms.MessageBox.Show("既にあります" + vbCrLf + "上書きしますか？", "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.No Then
                    Return ""
                End If
            End If

            Dim shell_type As Type = Type.GetTypeFromCLSID(New Guid("72C24DD5-D70A-438B-8A42-98424B88AFB8")) ' wsh
            Dim shell_obj As Object = Activator.CreateInstance(shell_type)
            Dim shcut_obj As Object = shell_type.InvokeMember("CreateShortcut", System.Reflection.BindingFlags.InvokeMethod, Nothing, shell_obj, New Object() {slinkFile})
            shell_type.InvokeMember("TargetPath", System.Reflection.BindingFlags.SetProperty, Nothing, shcut_obj, New Object() {src})
            shell_type.InvokeMember("IconLocation", System.Reflection.BindingFlags.SetProperty, Nothing, shcut_obj, New Object() {Application.ExecutablePath + ",0"})

            shell_type.InvokeMember("Arguments", System.Reflection.BindingFlags.SetProperty, Nothing, shcut_obj, New Object() {param})
            ' The target starts in the application's own folder, wherever the shortcut is placed.
            shell_type.InvokeMember("WorkingDirectory", System.Reflection.BindingFlags.SetProperty, Nothing, shcut_obj, New Object() {Application.StartupPath})

            shell_type.InvokeMember("Save", System.Reflection.BindingFlags.InvokeMethod, Nothing, shcut_obj, Nothing)
            System.Runtime.InteropServices.Marshal.FinalReleaseComObject(shcut_obj)
            System.Runtime.InteropServices.Marshal.FinalReleaseComObject(shell_obj)
            ' Success also returns an empty string, the same as a declined overwrite or a failure,
            ' so the result gives no status.
            Return ""
        Catch ex As Exception
            Return ""
        End Try
    End Function
End Class
