' Declares the designer fields of a Windows Forms user control: twenty-four panels, thirteen
' labels and three picture boxes. It also holds a Short field for a time-zone bias and a shared
' P/Invoke entry point for the Win32 GetTimeZoneInformation call. The two Partial declarations
' compile into one type, so the control's own code can call the API wrapper as a shared member.
Imports System.ComponentModel
Imports System.Runtime.InteropServices

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Public Class SyriVanADLogonHours
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The panels are not declared in the order of the numbers in their names. WithEvents lets
    ''' methods elsewhere in the class attach to their events through Handles clauses.
    ''' </summary>
    Friend WithEvents pnlLH24 As System.Windows.Forms.Panel
    Friend WithEvents pnlLH23 As System.Windows.Forms.Panel
    Friend WithEvents pnlLH22 As System.Windows.Forms.Panel
    Friend WithEvents pnlLH21 As System.Windows.Forms.Panel
    Friend WithEvents pnlLH20 As System.Windows.Forms.Panel
    Friend WithEvents pnlLH18 As System.Windows.Forms.Panel
    Friend WithEvents pnlLH19 As System.Windows.Forms.Panel
    Friend WithEvents pnlLH17 As System.Windows.Forms.Panel
    Friend WithEvents pnlLH10 As System.Windows.Forms.Panel
    Friend WithEvents pnlLH11 As System.Windows.Forms.Panel
    Friend WithEvents pnlLH12 As System.Windows.Forms.Panel
    Friend WithEvents pnlLH13 As System.Windows.Forms.Panel
    Friend WithEvents pnlLH14 As System.Windows.Forms.Panel
    Friend WithEvents pnlLH15 As System.Windows.Forms.Panel
    Friend WithEvents pnlLH16 As System.Windows.Forms.Panel
    Friend WithEvents pnlLH9 As System.Windows.Forms.Panel
    Friend WithEvents pnlLH7 As System.Windows.Forms.Panel
    Friend WithEvents pnlLH8 As System.Windows.Forms.Panel
    Friend WithEvents pnlLH6 As System.Windows.Forms.Panel
    Friend WithEvents pnlLH3 As System.Windows.Forms.Panel
    Friend WithEvents pnlLH4 As System.Windows.Forms.Panel
    Friend WithEvents pnlLH5 As System.Windows.Forms.Panel
    Friend WithEvents pnlLH2 As System.Windows.Forms.Panel
    Friend WithEvents pnlLH1 As System.Windows.Forms.Panel
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents picSun As System.Windows.Forms.PictureBox
    Friend WithEvents picMoon1 As System.Windows.Forms.PictureBox
    Friend WithEvents picMoon2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label26 As System.Windows.Forms.Label

#Region " Declarations "


#End Region

#Region " Determine Time Zone Bias "

    ''' <summary>
    ''' Win32 reports bias in minutes, with UTC equal to local time plus bias, so a UTC-5 zone gives
    ''' 300, well inside the Short range.
    ''' </summary>
    Dim tzBias As Short

#End Region

End Class

#Region " Win32 API "

#Region " GetTimeZoneInformation "
Partial Public Class SyriVanADLogonHours

    ''' <summary>
    ''' Fills the passed structure ByRef and returns the time zone ID: 0 for unknown, 1 for
    ''' standard, 2 for daylight, or 0xFFFFFFFF (-1 as Integer) on failure. SetLastError lets
    ''' Marshal.GetLastWin32Error report the cause.
    ''' </summary>
    <DllImport("kernel32", EntryPoint:="GetTimeZoneInformation", ExactSpelling:=True, CharSet:=CharSet.Ansi, SetLastError:=True)> Public Shared Function  _
           GetTimeZoneInformation( _
           ByRef lpTimeZoneInformation As TIME_ZONE_INFORMATION) _
           As Integer
    End Function

End Class
#End Region

#End Region
