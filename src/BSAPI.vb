Imports System.IO
Imports System.Net.NetworkInformation
Imports System.Runtime.InteropServices
Imports System.Text
Imports Microsoft.Win32
Imports System.Security.Cryptography

Public Class BSAPI

#If Not WINAPI_STUBS Then
    Private Declare Ansi Function GetPrivateProfileInt Lib "kernel32" Alias "GetPrivateProfileIntA" (ByVal lpAppName As String, ByVal lpKeyName As String, ByVal nDefault As Integer, ByVal lpFileName As String) As Integer

    ''' <summary>
    ''' Compiled only when WINAPI_STUBS is not defined. The "A" aliases bind to the ANSI entry
    ''' points, so keys, values and paths are marshaled in the system code page. A ByVal String in a
    ''' Declare is passed as a buffer the API can write into, which is what ReadINI depends on for
    ''' lpReturnedString.
    ''' </summary>
    Private Declare Ansi Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpDefault As String, ByVal lpReturnedString As String, ByVal nSize As Int32, ByVal lpFileName As String) As Integer

    Private Declare Ansi Function WritePrivateProfileString Lib "kernel32" Alias "WritePrivateProfileStringA" (ByVal lpApplicationName As String, ByVal lpKeyName As String, ByVal lpString As String, ByVal lplFilename As String) As Integer
#End If

    ''' <summary>
    ''' This is the default ini path for WriteINI, ReadIntFromINI and ReadINI whenever their path
    ''' argument is empty. It is built once, when the class is first used, under the current user's
    ''' local application data folder.
    ''' </summary>
    Public Shared AppConfigINI As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) + "\minifly\config.ini"


    ''' <summary>
    ''' 是否联网
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function IsNetwork() As Boolean
        ' The availability check comes first, so no ping is attempted when no network interface is
        ' up.
        If My.Computer.Network.IsAvailable = True Then
            Try
                ' Only a reply from the fixed host within 1000 ms counts as online. A network that
                ' is up but blocks or drops the ping reports False.
                If My.Computer.Network.Ping("www.baidu.com", 1000) Then
                    Return True
                Else
                    Return False
                End If
            Catch
                ' An unknown host or an unreachable network throws instead of answering False.
                Return False
            End Try
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' 写入INI设置信息成功返回1,否则返回0
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function WriteINI(ByVal Section As String, ByVal AppName As String, ByVal lpDefault As String, Optional ByVal iniPath As String = "") As Long
        ' An empty path falls back to AppConfigINI. Len of Nothing is 0, so a Nothing path falls
        ' back the same way.
        If Len(iniPath) = 0 Then
            iniPath = AppConfigINI
        End If
        ' The API returns nonzero on success and 0 on failure, widened here to Long. Passing
        ' Nothing as the value removes the key rather than writing an empty one.
        Return WritePrivateProfileString(Section, AppName, lpDefault, iniPath)
    End Function

    ''' <summary>
    ''' 读取ini配置文件.
    ''' </summary>
    ''' <param name="sectionName"></param>
    ''' <param name="keyName"></param>
    ''' <param name="defaultValue"></param>
    ''' <param name="iniPath"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ReadIntFromINI(ByVal sectionName As String, ByVal keyName As String, ByVal defaultValue As Integer, Optional ByVal iniPath As String = "") As Integer

        ' This check uses .Length instead of Len. Passing Nothing explicitly therefore throws a
        ' NullReferenceException here instead of falling back to AppConfigINI.
        If iniPath.Length = 0 Then
            iniPath = AppConfigINI
        End If
        ' The API returns defaultValue when the section or key is absent; otherwise it parses the
        ' stored text as an integer.
        Return GetPrivateProfileInt(sectionName, keyName, defaultValue, iniPath)
    End Function

    ''' <summary>
    ''' 读取ini中指定节,指定关键字的值.
    ''' </summary>
    ''' <param name="Section"></param>
    ''' <param name="AppName"></param>
    ''' <param name="FileName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function ReadINI(ByVal Section As String, ByVal AppName As String, Optional ByVal FileName As String = "") As String
        If Len(FileName) = 0 Then
            FileName = AppConfigINI
        End If
        Dim sData As String = ""
        ' LSet pads the empty string to 1024 spaces, giving the API a writable buffer of that
        ' length. Longer values come back truncated to fit the buffer.
        sData = LSet(sData, 1024)
        ' An empty default means a missing section or key reads back as an empty string.
        Dim lDft As String = ""
        GetPrivateProfileString(Section, AppName, lDft, sData, Len(sData), FileName)
        ' The API writes a Chr(0) after the value, and only the text before it is kept. For
        ' example, for the value "abc" the buffer starts "abc" & Chr(0), InStr returns 4, and
        ' Left(sData, 3) gives "abc".
        ReadINI = Left(sData, InStr(sData, Chr(0)) - 1)
    End Function

    ''' <summary>
    ''' 判断文件夹是否存在是则返回True
    ''' </summary>
    ''' <param name="Str_Path"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function Boo_DirExist(ByVal Str_Path As String) As Boolean
        ' Directory.Exists returns False, rather than throwing, for a null, empty or malformed
        ' path, or for one the caller may not read.
        Return System.IO.Directory.Exists(Str_Path)
    End Function

    ''' <summary>
    ''' 判断文件是否存在
    ''' </summary>
    ''' <param name="Str_File">文件路径</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function Boo_FileExist(ByVal Str_File As String) As Boolean
        ' This returns False for a path that names a directory, and for null, empty or
        ' inaccessible paths.
        Return System.IO.File.Exists(Str_File)
    End Function

    ''' <summary>
    ''' 设置程序开机时自动启动(乱码需要自己修改)
    ''' </summary>
    ''' <param name="ProductName">主程序名</param>
    ''' <param name="ExecutablePath">运行路径</param>
    ''' <remarks></remarks>
    Public Shared Sub AutoStart(ByVal ProductName As String, ByVal ExecutablePath As String, ByVal auto As Boolean)
        ' Every failure, including a missing Run key, ends in a warning message box instead of
        ' propagating. Callers therefore cannot tell from the return whether the change was made.
        Try
            ' OpenSubKey returns Nothing if the Run key is absent; the next call then throws, and
            ' that exception lands in the Catch.
            Dim rk As RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", True) '以可写权限打开注册表
            If auto Then
                ' The value name is ProductName and the data is ExecutablePath exactly as passed
                ' in.
                rk.SetValue(ProductName, ExecutablePath)         '创建一个名为"*.*"的对象，对象值为程序路径
            Else

                ' Passing False makes removing an entry that does not exist a no-op instead of an
                ' error.
                rk.DeleteValue(ProductName, False)
            End If
            rk.Close()

        Catch ex As Exception
            MessageBox.Show(ex.Message & vbCrLf & "错误源：" & ex.Source, "", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' Reports True only when the HKCU Run entry named ProductName holds exactly this process's
    ''' executable path.
    ''' </summary>
    Public Shared Function 检查开机启动状态(ByVal ProductName As String) As Boolean
        Try

            Dim rkBase As RegistryKey = Registry.CurrentUser
            ' This is the same key AutoStart and 添加启动项 write; registry key names ignore case, so
            ' "SOFTWARE" and "Software" refer to one key.
            Dim rk As RegistryKey = rkBase.OpenSubKey("SOFTWARE\Microsoft\Windows\CurrentVersion\Run", True)
            Dim RunPath As String
            ' A missing entry yields "", which never equals an executable path, so the result is
            ' False.
            RunPath = CStr(rk.GetValue(ProductName, ""))
            rk.Close()
            ' String.Equals compares ordinally and case-sensitively. An entry that differs only in
            ' letter case, or that is wrapped in quotes, counts as not registered.
            If System.String.Equals(RunPath, Application.ExecutablePath) Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            ' Errors are shown to the user and then treated as "not registered".
            MessageBox.Show(ex.Message)
            Return False
        End Try

    End Function

    Public Shared Sub 添加启动项(ByVal exePath As String, Optional ByVal auto As Boolean = True)
        ' The Run entry's name is the file name without its extension; for example,
        ' "C:\Apps\tool.exe" is stored as "tool". 检查开机启动状态 finds this entry only when its
        ' ProductName matches that name.
        Dim exeName As String = Path.GetFileNameWithoutExtension(exePath)
        Try
            Dim rk As RegistryKey = My.Computer.Registry.CurrentUser.OpenSubKey("Software\Microsoft\Windows\CurrentVersion\Run", True)
            If auto Then
                rk.SetValue(exeName, exePath)
            Else
                ' Deleting a missing entry is a no-op, as in AutoStart.
                rk.DeleteValue(exeName, False)
            End If
            rk.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' 检测桌面是否有快捷方式
    ''' </summary>
    ''' <param name="ProductName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function SelectDesktopShortcut(ByVal ProductName As String) As Boolean
        ' Only the current user's Desktop folder is checked, for a file named ProductName.lnk. The
        ' shortcut's target is not inspected.
        Dim desktop As String = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
        Dim fileInfo As New IO.FileInfo(desktop & "\" & ProductName & ".lnk")
        If fileInfo.Exists Then
            Return True
        Else
            Return False
        End If
    End Function


    ''' <summary>
    ''' 获取任务栏宽度和高度
    ''' </summary>
    ''' <param name="W"></param>
    ''' <param name="H"></param>
    ''' <remarks></remarks>
    Public Shared Sub GetTaskBar_W_H(ByRef W As Long, ByRef H As Long)

        ' WorkingArea excludes the taskbar and docked toolbars, so subtracting it from Bounds
        ' gives the space they take on each axis. For example, on a 1920x1080 screen a 40-pixel
        ' bottom taskbar gives W = 0 and H = 40, while a 60-pixel left taskbar gives W = 60 and H
        ' = 0.
        Dim TaskBar_W As Integer = Screen.PrimaryScreen.WorkingArea.Width
        Dim TaskBar_H As Integer = Screen.PrimaryScreen.WorkingArea.Height
        Dim System_W As Integer = Screen.PrimaryScreen.Bounds.Width
        Dim System_H As Integer = Screen.PrimaryScreen.Bounds.Height
        W = System_W - TaskBar_W
        H = System_H - TaskBar_H
    End Sub

    ''' <summary>
    ''' 加密访问令牌
    ''' </summary>
    ''' <param name="SourceStr"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function EncryptDes(ByVal SourceStr As String, ByVal myKey As String, ByVal myIV As String) As String
        ' Key and IV are the UTF-8 bytes of the strings. DES needs exactly 8 bytes for each, so
        ' setting them throws CryptographicException unless each string encodes to 8 bytes, such
        ' as 8 ASCII characters. The provider's defaults are CBC mode with PKCS7 padding.
        Dim des As New DESCryptoServiceProvider                               '实例DES加密服务提供类
        des.Key = System.Text.Encoding.UTF8.GetBytes(myKey)                       '建立加密密钥
        des.IV = System.Text.Encoding.UTF8.GetBytes(myIV)                         '建立加密向量
        Dim ms As New System.IO.MemoryStream()                               '实例内存流
        Dim cs As New CryptoStream(ms, des.CreateEncryptor, CryptoStreamMode.Write)           '实例一个加密流
        ' The StreamWriter writes UTF-8 without a byte order mark, matching the StreamReader
        ' default used in DecryptDes, so text round-trips.
        Dim sw As New StreamWriter(cs)                                       '将输入字符串写入加密流
        sw.Write(SourceStr)                                                  '将当前缓冲区中的所有字节刷新到基础流，并将 FlushFinalBlock 写入基础流 
        ' The order matters. Flush pushes the writer's buffered characters into the crypto stream;
        ' FlushFinalBlock then pads and emits the last block, without which the output would be
        ' incomplete. For example, a 5-byte input pads to one 8-byte block, which encodes to 12
        ' Base64 characters.
        sw.Flush()
        cs.FlushFinalBlock()
        ms.Flush()
        ' GetBuffer returns the whole internal array, which can be longer than the data, so the
        ' length is bounded by ms.Length.
        Return Convert.ToBase64String(ms.GetBuffer, 0, CInt(ms.Length))      '将内存流中的字节数组转换为Base64字符串
    End Function

    ''' <summary>
    ''' 解密访问令牌
    ''' </summary>
    ''' <param name="SourceStr"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Shared Function DecryptDes(ByVal SourceStr As String, ByVal myKey As String, ByVal myIV As String) As String
        Dim des As New DESCryptoServiceProvider
        des.Key = System.Text.Encoding.UTF8.GetBytes(myKey)
        des.IV = System.Text.Encoding.UTF8.GetBytes(myIV)
        ' Text that is not valid Base64 throws FormatException here. A wrong key or IV, or altered
        ' data, usually surfaces as a CryptographicException when ReadToEnd hits bad padding.
        Dim inputByteArray As Byte() = Convert.FromBase64String(SourceStr)   '将访问令牌转换为字节数组
        Dim ms As New System.IO.MemoryStream(inputByteArray)                 '实例内存流
        Dim cs As New CryptoStream(ms, _
          des.CreateDecryptor(), CryptoStreamMode.Read)                      '实例一个解密流
        Return New StreamReader(cs).ReadToEnd()                              '读取并返回解密后的内容
    End Function


    ''' <summary>
    ''' 获取任务栏所在位置
    ''' </summary>
    ''' <param name="getGaodu">任务栏宽度</param>
    ''' <returns>任务栏所在位置</returns>
    ''' <remarks></remarks>
    Public Shared Function GetTaskbarDirection(ByRef getGaodu As Integer) As String
        ' The method returns "" and leaves getGaodu unchanged when the working area fills the
        ' whole screen.
        Dim taskbar As String = ""
        Dim taskbarLeft As Integer = Screen.PrimaryScreen.WorkingArea.Left
        Dim taskbarTop As Integer = Screen.PrimaryScreen.WorkingArea.Top
        ' A positive WorkingArea.Left means something occupies the left edge, and its width is
        ' that offset.
        If taskbarLeft > 0 Then
            getGaodu = taskbarLeft
            taskbar = "左"
        End If
        If taskbarTop > 0 Then
            getGaodu = taskbarTop
            taskbar = "上"
        End If
        ' The edge checks run in sequence, and a later match overwrites an earlier one. For
        ' example, on a 1920x1080 screen with a 40-pixel bottom bar, WorkingArea is
        ' (0,0,1920,1040): Right = 1920 fails the right check, and Bottom = 1040 < 1080 sets
        ' getGaodu = 40 and "下".
        If taskbarLeft = 0 Then
            If Screen.PrimaryScreen.WorkingArea.Right < Screen.PrimaryScreen.Bounds.Width Then
                getGaodu = Screen.PrimaryScreen.Bounds.Width - Screen.PrimaryScreen.WorkingArea.Right
                taskbar = "右"
            End If
        End If
        If taskbarTop = 0 Then
            If Screen.PrimaryScreen.WorkingArea.Bottom < Screen.PrimaryScreen.Bounds.Height Then
                getGaodu = Screen.PrimaryScreen.Bounds.Height - Screen.PrimaryScreen.WorkingArea.Bottom
                taskbar = "下"
            End If
        End If
        Return taskbar
    End Function

    ''' <summary>
    ''' Uses the same edge tests as GetTaskbarDirection but returns only the thickness, also storing
    ''' it in Module1's field for the matching edge. Fields for the other edges are never reset
    ''' here. The method returns 0 when no edge is reduced.
    ''' </summary>
    Public Shared Function GetTaskbarHeight() As Integer
        Dim TaskBarHeight As Integer
        Dim taskbarLeft As Integer = Screen.PrimaryScreen.WorkingArea.Left
        Dim taskbarTop As Integer = Screen.PrimaryScreen.WorkingArea.Top
        If taskbarLeft > 0 Then
            TaskBarHeight = taskbarLeft
            Module1.taskbarLeft = taskbarLeft
        End If
        If taskbarTop > 0 Then
            TaskBarHeight = taskbarTop
            Module1.taskbarTop = taskbarTop
        End If
        If taskbarLeft = 0 Then
            If Screen.PrimaryScreen.WorkingArea.Right < Screen.PrimaryScreen.Bounds.Width Then
                TaskBarHeight = Screen.PrimaryScreen.Bounds.Width - Screen.PrimaryScreen.WorkingArea.Right
                Module1.taskbarRight = TaskBarHeight
            End If
        End If
        If taskbarTop = 0 Then
            If Screen.PrimaryScreen.WorkingArea.Bottom < Screen.PrimaryScreen.Bounds.Height Then
                TaskBarHeight = Screen.PrimaryScreen.Bounds.Height - Screen.PrimaryScreen.WorkingArea.Bottom
                Module1.taskbarBottom = TaskBarHeight
            End If
        End If
        Return TaskBarHeight
    End Function


    ''' <summary>
    ''' Places frm on the primary screen at one of the 方向 anchor points. GuDingZhi is the margin
    ''' from the screen edge. On the edge where the taskbar sits, the taskbar's thickness replaces
    ''' that margin, so the form sits flush against the taskbar.
    ''' </summary>
    Public Shared Sub SetFormPosition(ByRef frm As Form, ByVal GuDingZhi As Integer, Optional ByVal weizhi As 方向 = 方向.中心)
        Dim taskbarHeith As Integer
        ' taskbarHeith is only assigned when GetTaskbarDirection finds an edge; otherwise it stays
        ' 0 and every branch uses GuDingZhi instead.
        Dim taskbar As String = GetTaskbarDirection(taskbarHeith)

        Select Case weizhi
            Case 方向.左上
                If taskbar = "上" Then
                    frm.Left = GuDingZhi
                    frm.Top = taskbarHeith
                ElseIf taskbar = "左" Then
                    frm.Left = taskbarHeith
                    frm.Top = GuDingZhi
                Else
                    frm.Left = GuDingZhi
                    frm.Top = GuDingZhi
                End If
            Case 方向.中上
                If taskbar = "上" Then
                    ' Centering uses Bounds with integer division. For example, a 400-pixel form
                    ' on a 1920-pixel screen gets Left = (1920 - 400) \ 2 = 760.
                    frm.Left = (Screen.PrimaryScreen.Bounds.Width - frm.Width) \ 2
                    frm.Top = taskbarHeith
                Else
                    frm.Left = (Screen.PrimaryScreen.Bounds.Width - frm.Width) \ 2
                    frm.Top = GuDingZhi
                End If
            Case 方向.右上
                If taskbar = "右" Then
                    ' For example, with a 60-pixel right taskbar, a 300-pixel form and a
                    ' 1920-pixel screen, Left = 1560, so the form's right edge touches the
                    ' taskbar.
                    frm.Left = Screen.PrimaryScreen.Bounds.Width - frm.Width - taskbarHeith
                    frm.Top = GuDingZhi
                ElseIf taskbar = "上" Then
                    frm.Left = Screen.PrimaryScreen.Bounds.Width - frm.Width - GuDingZhi
                    frm.Top = taskbarHeith
                Else
                    frm.Left = Screen.PrimaryScreen.Bounds.Width - frm.Width - GuDingZhi
                    frm.Top = GuDingZhi
                End If
            Case 方向.左中
                If taskbar = "左" Then
                    frm.Left = taskbarHeith
                    frm.Top = (Screen.PrimaryScreen.Bounds.Height - frm.Height) \ 2
                Else
                    frm.Left = GuDingZhi
                    frm.Top = (Screen.PrimaryScreen.Bounds.Height - frm.Height) \ 2
                End If
            Case 方向.中心
                ' This case ignores both GuDingZhi and the taskbar, centering on the full screen
                ' bounds.
                frm.Left = (Screen.PrimaryScreen.Bounds.Width - frm.Width) \ 2
                frm.Top = (Screen.PrimaryScreen.Bounds.Height - frm.Height) \ 2
            Case 方向.右中
                If taskbar = "右" Then
                    frm.Left = Screen.PrimaryScreen.Bounds.Width - frm.Width - taskbarHeith
                    frm.Top = (Screen.PrimaryScreen.Bounds.Height - frm.Height) \ 2
                Else
                    frm.Left = Screen.PrimaryScreen.Bounds.Width - frm.Width - GuDingZhi
                    frm.Top = (Screen.PrimaryScreen.Bounds.Height - frm.Height) \ 2
                End If
            Case 方向.左下
                If taskbar = "左" Then
                    frm.Left = taskbarHeith
                    frm.Top = Screen.PrimaryScreen.Bounds.Height - frm.Height - GuDingZhi
                ElseIf taskbar = "下" Then
                    frm.Left = GuDingZhi
                    ' For example, with a 40-pixel bottom bar, a 1080-pixel screen and a 200-pixel
                    ' form, Top = 840, putting the form's bottom at 1040, the taskbar's top edge.
                    frm.Top = Screen.PrimaryScreen.Bounds.Height - frm.Height - taskbarHeith
                Else
                    frm.Left = GuDingZhi
                    frm.Top = Screen.PrimaryScreen.Bounds.Height - frm.Height - GuDingZhi
                End If
            Case 方向.中下
                If taskbar = "下" Then
                    frm.Left = (Screen.PrimaryScreen.Bounds.Width - frm.Width) \ 2
                    frm.Top = Screen.PrimaryScreen.Bounds.Height - frm.Height - taskbarHeith
                Else
                    frm.Left = (Screen.PrimaryScreen.Bounds.Width - frm.Width) \ 2
                    frm.Top = Screen.PrimaryScreen.Bounds.Height - frm.Height - GuDingZhi
                End If
            Case 方向.右下
                If taskbar = "下" Then
                    ' With a bottom taskbar, the form keeps the GuDingZhi gap from the right edge
                    ' and rests directly on the taskbar.
                    frm.Left = Screen.PrimaryScreen.Bounds.Width - frm.Width - GuDingZhi
                    frm.Top = Screen.PrimaryScreen.Bounds.Height - frm.Height - taskbarHeith
                ElseIf taskbar = "右" Then
                    frm.Left = Screen.PrimaryScreen.Bounds.Width - frm.Width - taskbarHeith
                    frm.Top = Screen.PrimaryScreen.Bounds.Height - frm.Height - GuDingZhi
                Else
                    frm.Left = Screen.PrimaryScreen.Bounds.Width - frm.Width - GuDingZhi
                    frm.Top = Screen.PrimaryScreen.Bounds.Height - frm.Height - GuDingZhi
                End If
        End Select
    End Sub

    ''' <summary>
    ''' These are the nine anchor values matched by SetFormPosition's Select Case; 中心 is its
    ''' default.
    ''' </summary>
    Public Enum 方向
        左上
        中上
        右上
        左中
        中心
        右中
        左下
        中下
        右下
    End Enum
End Class
