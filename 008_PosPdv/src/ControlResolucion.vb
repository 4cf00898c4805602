' Written for 008: frmPos_MenuPrincipal restores the screen size on exit with
' ControlResolucion.SetResolution(width, height, bits) and nothing defined it. It asks Windows for the
' display mode (ChangeDisplaySettings); where the display can't be changed (no user32, as under Mono on
' Linux) it leaves the screen as it is.
Public Class ControlResolucion

    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Ansi)>
    Private Structure DEVMODE
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=32)> Public dmDeviceName As String
        Public dmSpecVersion As Short
        Public dmDriverVersion As Short
        Public dmSize As Short
        Public dmDriverExtra As Short
        Public dmFields As Integer
        Public dmPositionX As Integer
        Public dmPositionY As Integer
        Public dmDisplayOrientation As Integer
        Public dmDisplayFixedOutput As Integer
        Public dmColor As Short
        Public dmDuplex As Short
        Public dmYResolution As Short
        Public dmTTOption As Short
        Public dmCollate As Short
        <MarshalAs(UnmanagedType.ByValTStr, SizeConst:=32)> Public dmFormName As String
        Public dmLogPixels As Short
        Public dmBitsPerPel As Integer
        Public dmPelsWidth As Integer
        Public dmPelsHeight As Integer
        Public dmDisplayFlags As Integer
        Public dmDisplayFrequency As Integer
        Public dmICMMethod As Integer
        Public dmICMIntent As Integer
        Public dmMediaType As Integer
        Public dmDitherType As Integer
        Public dmReserved1 As Integer
        Public dmReserved2 As Integer
        Public dmPanningWidth As Integer
        Public dmPanningHeight As Integer
    End Structure

    Private Declare Ansi Function EnumDisplaySettings Lib "user32.dll" Alias "EnumDisplaySettingsA" (ByVal lpszDeviceName As String, ByVal iModeNum As Integer, ByRef lpDevMode As DEVMODE) As Integer
    Private Declare Ansi Function ChangeDisplaySettings Lib "user32.dll" Alias "ChangeDisplaySettingsA" (ByRef lpDevMode As DEVMODE, ByVal dwFlags As Integer) As Integer

    Private Const ENUM_CURRENT_SETTINGS As Integer = -1
    Private Const DM_BITSPERPEL As Integer = &H40000
    Private Const DM_PELSWIDTH As Integer = &H80000
    Private Const DM_PELSHEIGHT As Integer = &H100000
    Private Const CDS_UPDATEREGISTRY As Integer = &H1

    ''' <summary>Sets the primary display to width x height at bits colour depth; True if Windows took it.</summary>
    Public Shared Function SetResolution(ByVal intWidth As Integer, ByVal intHeight As Integer, ByVal intBits As Integer) As Boolean
        Try
            Dim dm As New DEVMODE
            dm.dmDeviceName = New String(Chr(0), 32)
            dm.dmFormName = New String(Chr(0), 32)
            dm.dmSize = CShort(Marshal.SizeOf(GetType(DEVMODE)))
            If EnumDisplaySettings(Nothing, ENUM_CURRENT_SETTINGS, dm) = 0 Then Return False
            dm.dmPelsWidth = intWidth
            dm.dmPelsHeight = intHeight
            dm.dmBitsPerPel = intBits
            dm.dmFields = DM_PELSWIDTH Or DM_PELSHEIGHT Or DM_BITSPERPEL
            Return ChangeDisplaySettings(dm, CDS_UPDATEREGISTRY) = 0
        Catch ex As Exception
            Return False
        End Try
    End Function

End Class
