' Reports usage to a web endpoint by POSTing caller-supplied data with a User-Agent built from the
' Windows version and processor architecture. Start builds the agent string, writes the body
' synchronously, then begins an asynchronous response. Process is polled until it returns True; it
' ends the response and hands it to OnCompleted. Cancel aborts a pending request. Request and
' Result are the shared state, and a non-Nothing Result marks a response still outstanding.
Imports System.Net
Imports System.IO
Imports System.Text
Imports System.Runtime.InteropServices

Namespace DalnoZo.Radical.Simpsons.HitAndRun.ModLauncher
Public Class UsageStatistics
  ''' <summary>
  ''' Laid out sequentially with Unicode strings so RtlGetVersion can fill it in place; the
  ''' 128-character inline buffer matches the native fixed array.
  ''' </summary>
  <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Unicode)> Private Structure OSVERSIONINFOW
    Dim dwOSVersionInfoSize As UInteger
    Dim dwMajorVersion As UInteger
    Dim dwMinorVersion As UInteger
    Dim dwBuildNumber As UInteger
    Dim dwPlatformId As UInteger
    <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=128)>
    Dim szCSDVersion As String
  End Structure
  Private Declare Sub RtlGetVersion Lib "ntdll" (ByRef lpVersionInformation As OSVERSIONINFOW)
  Private Enum PROCESSOR_ARCHITECTURE As Short
    INTEL = 0
    MIPS = 1
    ALPHA = 2
    PPC = 3
    SHX = 4
    ARM = 5
    IA64 = 6
    ALPHA64 = 7
    MSIL = 8
    AMD64 = 9
    IA32_ON_WIN64 = 10
  End Enum
  ''' <summary>
  ''' The IntPtr fields take the process pointer size, which keeps the layout valid for both 32-bit
  ''' and 64-bit builds.
  ''' </summary>
  <StructLayout(LayoutKind.Sequential)> Private Structure SYSTEM_INFO
    Dim wProcessorArchitecture As PROCESSOR_ARCHITECTURE
    Dim wReserved As Short
    Dim dwPageSize As Integer
    Dim lpMinimumApplicationAddress As IntPtr
    Dim lpMaximumApplicationAddress As IntPtr
    Dim dwActiveProcessorMask As IntPtr
    Dim dwNumberOfProcessors As Integer
    Dim dwProcessorType As Integer
    Dim dwAllocationGranularity As Integer
    Dim wProcessorLevel As Short
    Dim wProcessorRevision As Short
  End Structure
  Private Declare Sub GetNativeSystemInfo Lib "kernel32" (ByRef lpSystemInfo As SYSTEM_INFO)
  Private Request As HttpWebRequest
  Public Result As IAsyncResult = Nothing
  Private UserAgentStart As String
  Private Title As String
  Private Signature As String
  Private UsageStatisticsURL As String
  Public Sub New(ByVal UserAgentStart As String, ByVal Title As String, Optional ByVal Signature As String = "LSUS", Optional ByVal UsageStatisticsURL As String = "http://stats.example/external/usageStatistics.php")
    Me.UserAgentStart = UserAgentStart
    Me.Title = Title
    Me.Signature = Signature
    Me.UsageStatisticsURL = UsageStatisticsURL
  End Sub
  ''' <summary>
  ''' Both paths in Process and the failed body write call this. On success it reads as many bytes
  ''' as Signature has in ASCII, and only when those bytes equal Signature does it read one more
  ''' byte.
  ''' </summary>
  Private Sub OnCompleted(ByVal Exception As WebException, ByVal Response As WebResponse)
    If Exception Is Nothing Then
      Dim ResponseStream As Stream = Response.GetResponseStream
      Dim ResponseReader As New BinaryReader(ResponseStream)
      If Encoding.ASCII.GetString(ResponseReader.ReadBytes(Encoding.ASCII.GetByteCount(Signature))) = Signature Then
        ResponseReader.ReadByte()
      End If
    End If
  End Sub
  Public Sub Start(ByVal Data As String)
    Dim PostData As Byte() = Encoding.UTF8.GetBytes(Data)
    Dim UserAgent As String = UserAgentStart
    Dim osv As OSVERSIONINFOW
    ' RtlGetVersion reads the size field to tell which structure it was given, so the size must be
    ' set before the call.
    osv.dwOSVersionInfoSize = Marshal.SizeOf(osv)
    RtlGetVersion(osv)
    ' For example, UserAgentStart "Tool" on 64-bit Windows 10 run natively gives "Tool (Windows NT
    ' 10.0; Win64; x64)".
    UserAgent += " (Windows NT " & osv.dwMajorVersion & "." & osv.dwMinorVersion
    Dim si As SYSTEM_INFO
    If Util.IsWow64Process Then
      UserAgent += "; WOW64"
    Else
      GetNativeSystemInfo(si)
      If si.wProcessorArchitecture = PROCESSOR_ARCHITECTURE.AMD64 Then
        UserAgent += "; Win64; x64"
      ElseIf si.wProcessorArchitecture = PROCESSOR_ARCHITECTURE.IA64 Then
        UserAgent += "; Win64; IA64"
      End If
    End If
    UserAgent += ")"
    Request = WebRequest.Create(UsageStatisticsURL)
    Request.Method = "POST"
    Request.ContentType = "application/x-www-form-urlencoded"
    Request.UserAgent = UserAgent
    Request.ContentLength = PostData.Length
    ' A failed body write goes to OnCompleted with no response, and no asynchronous response is
    ' begun.
    Try
      Using PostDataStream As Stream = Request.GetRequestStream
        PostDataStream.Write(PostData, 0, PostData.Length)
      End Using
    Catch ex As WebException
      OnCompleted(ex, Nothing)
      Return
    End Try
    Result = Request.BeginGetResponse(Nothing, Nothing)
  End Sub
  ''' <summary>
  ''' Returns False only while a begun response is incomplete. Result is cleared before OnCompleted
  ''' runs, so a repeated call returns True at once.
  ''' </summary>
  Public Function Process() As Boolean
    If Result Is Nothing Then Return True
    If Not Result.IsCompleted Then Return False
    Dim Response As WebResponse
    Try
      Response = Request.EndGetResponse(Result)
    Catch ex As WebException
      Result = Nothing
      OnCompleted(ex, ex.Response)
      If Not ex.Response Is Nothing Then
        ex.Response.Close()
      End If
      Return True
    End Try
    Result = Nothing
    OnCompleted(Nothing, Response)
    Response.Close()
    Return True
  End Function
  ''' <summary>
  ''' Result is left set, so the next Process call ends the aborted request through its exception
  ''' path.
  ''' </summary>
  Public Sub Cancel()
    If Not Result Is Nothing Then
      Request.Abort()
    End If
  End Sub
End Class
End Namespace
