' Finds a process's main window by process name, then either moves or resizes it through
' SetWindowPos or records its client, outer and screen-mapped client rectangles in three private
' fields. Both public methods search Process.GetProcessesByName and act only when a match has a
' nonzero main window handle. The fields are written only by windowSize, and only when it finds
' such a handle.
Imports System.Runtime.InteropServices

Class clientWindow

#Region "Declarations & Structures"
    <DllImport("user32.dll", EntryPoint:="GetClientRect")>
    Public Shared Function GetClientRect(ByVal hWnd As HandleRef, ByRef lpRect As winRECT) As Boolean
    End Function
    Public Declare Function GetWindowRect Lib "user32" (ByVal hwnd As IntPtr, ByRef lpRect As winRECT) As IntPtr
    Private Declare Auto Function FindWindow Lib "user32.dll" Alias "FindWindow" (ByVal lpClassName As String, ByVal lpWindowName As String) As IntPtr
    Private Declare Auto Function FindWindowByClass Lib "user32.dll" Alias "FindWindow" (ByVal lpClassName As String, ByVal zero As IntPtr) As IntPtr
    Private Declare Auto Function FindWindowByCaption Lib "user32.dll" Alias "FindWindow" (ByVal zero As IntPtr, ByVal lpWindowName As String) As IntPtr

    ''' <summary>
    ''' Fields follow the Win32 RECT order (Left, Top, Right, Bottom) so user32 can fill it in
    ''' place; Right and Bottom are edge coordinates, not width and height.
    ''' </summary>
    Structure winRECT
        Friend Left As Integer
        Friend Top As Integer
        Friend Right As Integer
        Friend Bottom As Integer
    End Structure
    <DllImport("user32.dll", EntryPoint:="SetWindowPos")>
    Public Shared Function SetWindowPos(ByVal hWnd As IntPtr, ByVal hWndInsertAfter As IntPtr, ByVal x As Integer, ByVal y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal wFlags As Integer) As IntPtr
    End Function
    Public Declare Auto Function MapWindowPoints Lib "user32" Alias "MapWindowPoints" (ByVal hwndFrom As IntPtr, ByVal hwndTo As IntPtr, ByRef lpoint As winRECT, ByVal cPoints As Integer) As IntPtr

    Private clientSize As winRECT
    Private winSize As winRECT
    Private mapSize As winRECT
#End Region

    ''' <summary>
    ''' Moves only the first matching process whose main window handle is nonzero, then stops.
    ''' zorder and wFlags pass straight to SetWindowPos, so setting SWP_NOZORDER in wFlags makes
    ''' zorder ignored.
    ''' </summary>
    Public Sub MoveWindow(name As String, x As Integer, y As Integer, cx As Integer, cy As Integer, zorder As IntPtr, wFlags As Integer)
        For Each proc As Process In Process.GetProcessesByName(name)
            Dim hWnd As IntPtr = proc.MainWindowHandle
            If hWnd <> IntPtr.Zero Then
                SetWindowPos(hWnd, zorder, x, y, cx, cy, wFlags)
                Exit For
            End If
        Next
    End Sub

    Public Sub windowSize(name As String)
        Dim rcClient As winRECT
        Dim rcWindow As winRECT
        Dim rcMap As winRECT
        Dim pID As Integer = 0
        Dim hWnd As Long = 0
        ' The loop keeps the last process with this name. With no match, pID and hWnd stay 0.
        For Each proc As Process In Process.GetProcessesByName(name)
            pID = proc.Id
            hWnd = proc.MainWindowHandle
        Next
        ' The handle is fetched again from pID, and the HandleRef keeps that Process object alive
        ' during the GetClientRect call.
        Dim clientHandle As New HandleRef(Process.GetProcessById(pID), Process.GetProcessById(pID).MainWindowHandle)
        If hWnd <> 0 Then
            ' Client coordinates always start at (0,0), so an 800x600 client area gives
            ' (0,0,800,600). If its origin sits at screen point (108,131), rcMap becomes
            ' (108,131,908,731).
            GetClientRect(clientHandle, rcClient)
            GetWindowRect(hWnd, rcWindow)
            ' A point count of 2 makes MapWindowPoints treat the rectangle as its top-left and
            ' bottom-right corners: the client rectangle, mapped to the screen (the desktop, 0).
            rcMap = rcClient
            MapWindowPoints(hWnd, IntPtr.Zero, rcMap, 2)

            clientSize.Top = rcClient.Top
            clientSize.Left = rcClient.Left
            clientSize.Right = rcClient.Right
            clientSize.Bottom = rcClient.Bottom

            winSize.Top = rcWindow.Top
            winSize.Left = rcWindow.Left
            winSize.Right = rcWindow.Right
            winSize.Bottom = rcWindow.Bottom

            mapSize.Top = rcMap.Top
            mapSize.Left = rcMap.Left
            mapSize.Right = rcMap.Right
            mapSize.Bottom = rcMap.Bottom
        End If
    End Sub

    ''' <summary>
    ''' Flags combine with Or: SWP_NOMOVE Or SWP_NOSIZE gives &amp;H3, which keeps position and size
    ''' so only the z-order changes.
    ''' </summary>
    Public Const SWP_NOMOVE As Short = &H2S
    Public Const SWP_NOSIZE As Short = &H1S
    Public Const SWP_NOZORDER As Short = &H4S
    Public Const SWP_SHOWWINDOW As Short = &H40S
    ''' <summary>
    ''' Special hWndInsertAfter values for SetWindowPos's z-order argument. Being Private, they are
    ''' reachable only inside this class.
    ''' </summary>
    Private Shared ReadOnly HWND_BOTTOM As New IntPtr(1)
    Private Shared ReadOnly HWND_NOTOPMOST As New IntPtr(-2)
    Private Shared ReadOnly HWND_TOP As New IntPtr(0)
    Private Shared ReadOnly HWND_TOPMOST As New IntPtr(-1)

End Class
