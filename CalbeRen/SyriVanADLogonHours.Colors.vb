' Holds the colors this user control uses for allowed and denied states, with grey variants for
' the disabled look, and frees its component container when disposed.
Partial Public Class SyriVanADLogonHours
    Inherits System.Windows.Forms.UserControl

    Private allowedColor As System.Drawing.Color = System.Drawing.Color.Blue
    Private deniedColor As System.Drawing.Color = System.Drawing.Color.White


    ''' <summary>
    ''' Both disabled colors are stored as Object, so callers must cast them back to Color before
    ''' drawing.
    ''' </summary>
    Private disabledAllowedColor As Object = System.Drawing.Color.FromArgb(212, 212, 212)
    Private disabledDeniedColor As Object = System.Drawing.Color.FromArgb(235, 235, 235)

    Public Sub New()
        InitializeComponent()
    End Sub

    'UserControl 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The component container is released only on explicit disposal and only if it exists; the
        ' base class runs in both cases.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的

End Class
