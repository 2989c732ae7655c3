' Draws and edits a week of logon hours as a 7-by-24 grid of panels whose colour marks each hour
' as allowed or denied, and converts that grid to and from a 21-byte bit mask. The LogonHours
' property reads the grid through getLogonHours and writes it through setLogonHours. Both shift
' each hour by tzBias, the time zone offset in hours that Load gets from getTimeZoneBias. Day,
' hour and All buttons flip blocks of cells by majority, and a click on a single panel flips one
' cell. Enabled state swaps the grid between the normal and disabled colour pairs, and both
' conversions accept either pair.
Imports System.Runtime.InteropServices

Partial Public Class SyriVanADLogonHours
    Inherits System.Windows.Forms.UserControl

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Lays out the week: a row of 24 hour cells (pnlLH1..168) for each day from Sunday, the day
    ''' buttons on the left, the hour buttons above, and the hour marks above those. Each control
    ''' is set through its WithEvents field, found by name, so its Handles clauses apply.
    ''' </summary>
    Private Sub InitializeComponent()
        Dim days() As String = {"Sunday", "Monday", "Tuesday", "Wednesday", "Thursday", "Friday", "Saturday"}
        Dim ctl As Control
        Me.SuspendLayout()
        For i As Integer = 1 To 168
            ctl = New Panel
            ctl.SetBounds(64 + 15 * ((i - 1) Mod 24), 66 + 24 * ((i - 1) \ 24), 14, 23)
            CType(ctl, Panel).BorderStyle = BorderStyle.FixedSingle
            addControl("pnlLH" & i, ctl, "")
        Next
        For i As Integer = 1 To 24
            ctl = New Button
            ctl.SetBounds(64 + 15 * (i - 1), 48, 14, 16)
            addControl("bttnHr" & i, ctl, "")
        Next
        For i As Integer = 0 To 6
            ctl = New Button
            ctl.SetBounds(0, 66 + 24 * i, 62, 23)
            addControl("bttn" & days(i), ctl, days(i))
        Next
        ctl = New Button
        ctl.SetBounds(0, 48, 62, 16)
        addControl("bttnAll", ctl, "All")
        For i As Integer = 1 To 13
            ctl = New Label
            ctl.SetBounds(58 + 30 * (i - 1), 32, 24, 14)
            addControl("Label" & i, ctl, CStr(((i - 1) * 2 + 11) Mod 12 + 1))
        Next
        For i As Integer = 14 To 25
            ctl = New Label
            ctl.SetBounds(64 + 30 * (i - 14) + 17, 38, 6, 8)
            addControl("Label" & i, ctl, "'")
        Next
        ctl = New Label
        ctl.SetBounds(64, 235, 360, 18)
        addControl("Label26", ctl, "Blue: logon permitted    White: logon denied")
        For Each pic As String In New String() {"picMoon1", "picSun", "picMoon2"}
            ctl = New PictureBox
            ctl.SetBounds(IIf(pic = "picMoon1", 64, IIf(pic = "picSun", 228, 392)), 0, 32, 32)
            CType(ctl, PictureBox).Image = IIf(pic = "picSun", My.Resources.sun, My.Resources.moon).ToBitmap
            addControl(pic, ctl, "")
        Next
        Me.Size = New System.Drawing.Size(427, 255)
        Me.Name = "SyriVanADLogonHours"
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>
    ''' Gives the control its name and text, then stores it in the non-public instance property of
    ''' the same name, which is how VB exposes a WithEvents field. That is what lets the Handles
    ''' clauses attach to this control. The name must match such a member, or GetProperty returns
    ''' Nothing and SetValue throws.
    ''' </summary>
    Private Sub addControl(ByVal name As String, ByVal ctl As Control, ByVal text As String)
        ctl.Name = name
        ctl.Text = text
        Me.GetType().GetProperty(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(Me, ctl, Nothing)
        Me.Controls.Add(ctl)
    End Sub

#End Region

    ''' <summary>
    ''' A sequential block of 64 Char fields that only fills space inside TIME_ZONE_INFORMATION;
    ''' none of its fields is read here.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> _
    Public Structure STRING_OF_CHARS
        Dim char00 As Char
        Dim junk00 As Char
        Dim char01 As Char
        Dim junk01 As Char
        Dim char02 As Char
        Dim junk02 As Char
        Dim char03 As Char
        Dim junk03 As Char
        Dim char04 As Char
        Dim junk04 As Char
        Dim char05 As Char
        Dim junk05 As Char
        Dim char06 As Char
        Dim junk06 As Char
        Dim char07 As Char
        Dim junk07 As Char
        Dim char08 As Char
        Dim junk08 As Char
        Dim char09 As Char
        Dim junk09 As Char
        Dim char10 As Char
        Dim junk10 As Char
        Dim char11 As Char
        Dim junk11 As Char
        Dim char12 As Char
        Dim junk12 As Char
        Dim char13 As Char
        Dim junk13 As Char
        Dim char14 As Char
        Dim junk14 As Char
        Dim char15 As Char
        Dim junk15 As Char
        Dim char16 As Char
        Dim junk16 As Char
        Dim char17 As Char
        Dim junk17 As Char
        Dim char18 As Char
        Dim junk18 As Char
        Dim char19 As Char
        Dim junk19 As Char
        Dim char20 As Char
        Dim junk20 As Char
        Dim char21 As Char
        Dim junk21 As Char
        Dim char22 As Char
        Dim junk22 As Char
        Dim char23 As Char
        Dim junk23 As Char
        Dim char24 As Char
        Dim junk24 As Char
        Dim char25 As Char
        Dim junk25 As Char
        Dim char26 As Char
        Dim junk26 As Char
        Dim char27 As Char
        Dim junk27 As Char
        Dim char28 As Char
        Dim junk28 As Char
        Dim char29 As Char
        Dim junk29 As Char
        Dim char30 As Char
        Dim junk30 As Char
        Dim char31 As Char
        Dim junk31 As Char
    End Structure 'STRING_OF_CHARS

    ''' <summary>
    ''' Fields are kept in declaration order so the block has a fixed size inside
    ''' TIME_ZONE_INFORMATION; getTimeZoneBias reads no date from it.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> _
    Public Structure SYSTEMTIME
        Dim Year As UShort
        Dim Month As UShort
        Dim DayOfWeek As UShort
        Dim Day As UShort
        Dim Hour As UShort
        Dim Minute As UShort
        Dim Second As UShort
        Dim Millisecond As UShort
    End Structure 'SYSTEMTIME

    ''' <summary>
    ''' Only Bias is read; the names, dates and other biases are filled in by the call and then
    ''' dropped.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential)> _
    Public Structure TIME_ZONE_INFORMATION
        Dim Bias As Integer
        Dim StdName As STRING_OF_CHARS
        Dim StdDate As SYSTEMTIME
        Dim StdBias As Integer
        Dim DayName As STRING_OF_CHARS
        Dim DayDate As SYSTEMTIME
        Dim DayBias As Integer
    End Structure 'TIME_ZONE_INFORMATION

    ''' <summary>
    ''' Bias is in minutes, so dividing by 60 gives hours: a Bias of 300 yields 5, and an offset of
    ''' 330 gives 5.5 before it is stored in tzBias.
    ''' </summary>
    Private Sub getTimeZoneBias()
        Dim myTZinfo As TIME_ZONE_INFORMATION
        myTZinfo = New TIME_ZONE_INFORMATION
        GetTimeZoneInformation(myTZinfo)
        tzBias = myTZinfo.Bias / 60
    End Sub

    ''' <summary>
    ''' All 168 letters are read for bit-wise status of LogonHours
    ''' </summary>
    ''' <value>A 21-length Byte Array</value>
    ''' <returns>A 21-length Byte Array</returns>
    ''' <remarks>Use it to get or set LogonHours</remarks>
    Public Property LogonHours() As Byte()
        Get
            ' Each read builds a new array from the current cell colours, so changing the returned
            ' bytes does not change the grid.
            Return getLogonHours()
        End Get
        Set(ByVal Value As Byte())
            ' Repaints the cells at once and also keeps a copy for Load to replay.
            setLogonHours(Value)
        End Set
    End Property

    ''' <summary>
    ''' Cell n (1 to 168) is local week hour n-1, starting Sunday 00:00. Only allowedColor or
    ''' disabledAllowedColor sets a bit. Any other colour leaves the bit 0.
    ''' </summary>
    Private Function getLogonHours() As Byte()
        Dim bytLogonHours(20) As Byte
        Dim bytI As Short
        Dim shtBitNo, shtIndexNo As Short
        Dim pnlLH As Panel
        For bytI = 1 To 168
            'retrieve each label from Controls in the form                 
            pnlLH = Me.Controls("pnlLH" & bytI)
            ' Cell index plus tzBias gives the stored bit, and the two tests wrap it into 0..167.
            ' With tzBias 5, cell 1 (Sunday 00:00) lands on bit 5, and cell 166 gives 170, which
            ' wraps to bit 2.
            shtBitNo = (bytI - 1) + tzBias
            If shtBitNo > 167 Then shtBitNo -= 168
            If shtBitNo < 0 Then shtBitNo += 168
            shtIndexNo = shtBitNo \ 8 'Rounds off the double value to integer                 
            ' Example: bit 29 becomes byte 3, bit 5, so an allowed cell adds 32 to byte 3.
            shtBitNo = shtBitNo Mod 8
            If pnlLH.BackColor = allowedColor OrElse pnlLH.BackColor = CType(disabledAllowedColor, Color) Then 'if some bit is allowed                     
                'make that bit true (eg. 1<<2= 100b), byte is reading from right 0,1,2,...to left            
                bytLogonHours(shtIndexNo) = bytLogonHours(shtIndexNo) Or (2 ^ shtBitNo)
            End If
        Next bytI
        ' Bits are only set, never cleared, so the array starts at all zeros and denied hours stay
        ' 0.
        Return bytLogonHours
    End Function

    Private bytAssignedHours() As Byte

    ''' <summary>
    ''' Nothing leaves every cell as it is. Bytes past index 20 are ignored. A shorter array updates
    ''' only the hours it covers. Load sets every cell to allowed and then applies the last value
    ''' assigned again, with the time zone bias.
    ''' </summary>
    Private Sub setLogonHours(ByVal bytLogonHours() As Byte)
        Dim i As Integer = 0
        If bytLogonHours Is Nothing Then Exit Sub
        ' The copy is taken before painting so Load can apply the same value again after it resets
        ' every cell. Later changes the caller makes to its own array do not reach this copy.
        bytAssignedHours = CType(bytLogonHours.Clone(), Byte())
        For Each bytVal As Byte In bytLogonHours 'Loop thru all bytes (byte=1 to 21)            
            If i > 20 Then Exit For
            For shtBitNo As Short = 0 To 7 'for each bit in byte (byte=1to8)            
                'Calculate hour number from byte and bit numbers
                Dim shtHourNo As Short = 8 * i + shtBitNo - tzBias
                ' Subtracting tzBias reverses the shift done in getLogonHours. With tzBias 5, byte
                ' 0 bit 2 gives -3, which wraps to 165, so cell 166 is painted.
                If shtHourNo < 0 Then
                    shtHourNo += 168
                End If
                If shtHourNo > 167 Then
                    shtHourNo -= 168
                End If
                Dim pnlLH As Panel = Me.Controls("pnlLH" & CStr(shtHourNo + 1))
                ' A set bit gives a nonzero Long, which counts as True. A clear bit paints the
                ' cell denied, so every hour the array covers is overwritten.
                If CLng(bytVal) And (2 ^ shtBitNo) Then
                    If Me.Enabled Then
                        pnlLH.BackColor = allowedColor
                    Else
                        pnlLH.BackColor = disabledAllowedColor
                    End If
                ElseIf Me.Enabled Then
                    pnlLH.BackColor = deniedColor
                Else
                    pnlLH.BackColor = disabledDeniedColor
                End If
            Next
            ' i counts bytes so that 8 * i gives the first hour of each byte.
            i += 1
        Next
    End Sub

    '-----------------------PNLLH---------------------

    Private Sub pnlLH_Change(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Attached to each cell in Load. A click turns a denied cell allowed and turns any other
        ' colour, the disabled ones included, into deniedColor.
        Dim pnlLH As Panel
        pnlLH = sender

        If pnlLH.BackColor = deniedColor Then
            pnlLH.BackColor = allowedColor
        Else
            pnlLH.BackColor = deniedColor
        End If

    End Sub

    Private Sub bttnAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnAll.Click
        ' Applies the same majority rule to all 168 cells: with 83 or fewer allowed the whole week
        ' becomes allowed, otherwise denied.
        toggleAllowed(1, 168)

    End Sub

    '----------------------BTTNAM---------------------

    Private Sub bttnHr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles bttnHr1.Click, bttnHr2.Click, bttnHr3.Click, _
           bttnHr4.Click, bttnHr5.Click, bttnHr6.Click, _
           bttnHr7.Click, bttnHr8.Click, bttnHr9.Click, _
           bttnHr10.Click, bttnHr11.Click, bttnHr12.Click, _
           bttnHr13.Click, bttnHr14.Click, bttnHr15.Click, _
           bttnHr16.Click, bttnHr17.Click, bttnHr18.Click, _
           bttnHr19.Click, bttnHr20.Click, bttnHr21.Click, _
           bttnHr22.Click, bttnHr23.Click, bttnHr24.Click
        Dim bttnHr As Button
        bttnHr = sender
        ' Skips the six-letter prefix of the button name, so bttnHr13 gives column 13.
        Dim bttnHrNo As Short = CShort(bttnHr.Name.Substring(6))
        toggleAllowed(bttnHrNo)

    End Sub     '----------------------BTTNAM----------------

    Private Sub LogonHours_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.EnabledChanged
        ' Runs on every Enabled change and only swaps each cell to the matching colour of the
        ' other pair, so each cell stays allowed or denied; a cell in any other colour is left
        ' alone.
        setColors()
    End Sub

    Private Sub setColors()
        If Me.Enabled Then
            'set it back to old settings
            Dim shtBitNo As Short
            For shtBitNo = 1 To 168
                Dim pnlLH As Panel = Me.Controls("pnlLH" & shtBitNo)
                If pnlLH.BackColor = CType(disabledAllowedColor, Color) Then
                    pnlLH.BackColor = allowedColor
                ElseIf pnlLH.BackColor = CType(disabledDeniedColor, Color) Then
                    pnlLH.BackColor = deniedColor
                End If
            Next
        Else
            Dim shtBitNo As Short
            For shtBitNo = 1 To 168
                Dim pnlLH As Panel = Me.Controls("pnlLH" & shtBitNo)
                If pnlLH.BackColor = allowedColor Then
                    pnlLH.BackColor = disabledAllowedColor
                ElseIf pnlLH.BackColor = deniedColor Then
                    pnlLH.BackColor = disabledDeniedColor
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' getTimeZoneBias must run first, because the replay below and every later read or write use
    ''' tzBias.
    ''' </summary>
    Private Sub LogonHours_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        getTimeZoneBias()
        Dim shtBitNo As Short
        For shtBitNo = 1 To 168
            Dim pnlLH As Panel = Me.Controls("pnlLH" & shtBitNo)
            ' The cells have no Handles clause, so their clicks are connected here; each run of
            ' Load adds one more handler per cell.
            AddHandler pnlLH.Click, AddressOf pnlLH_Change
            'initialize things
            If Me.Enabled Then
                pnlLH.BackColor = allowedColor
            Else
                pnlLH.BackColor = disabledAllowedColor
            End If
        Next
        ' Every cell has just been painted allowed, so a saved array shorter than 21 bytes leaves
        ' the hours it does not cover allowed.
        If bytAssignedHours IsNot Nothing Then setLogonHours(bytAssignedHours)

    End Sub

    ''' <summary>
    ''' Day d, counted from Sunday as 0, owns cells 24*d+1 to 24*d+24, so Sunday is 1 to 24 and
    ''' Saturday is 145 to 168.
    ''' </summary>
    Private Sub bttnSunday_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnSunday.Click
        toggleAllowed(1, 24)
    End Sub

    Private Sub bttnMonday_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnMonday.Click
        toggleAllowed(25, 48)
    End Sub

    Private Sub bttnTuesday_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnTuesday.Click
        toggleAllowed(49, 72)
    End Sub

    Private Sub bttnWednesday_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnWednesday.Click
        toggleAllowed(73, 96)
    End Sub

    Private Sub bttnThursday_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnThursday.Click
        toggleAllowed(97, 120)
    End Sub

    Private Sub bttnFriday_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnFriday.Click
        toggleAllowed(121, 144)
    End Sub

    Private Sub bttnSaturday_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttnSaturday.Click
        toggleAllowed(145, 168)
    End Sub

    ''' <summary>
    ''' Counts only cells in allowedColor, then paints the whole range one colour. For the range 1
    ''' to 24 the threshold is 11.5: with 11 or fewer allowed the day becomes allowed, and with 12
    ''' or more it becomes denied.
    ''' </summary>
    Private Sub toggleAllowed(ByVal startNo As Short, ByVal endNo As Short)
        'Reverse the settings for all day
        Dim shtNoAllowed As Short = 0
        For shtBitNo As Short = startNo To endNo
            Dim pnlLH As Panel = Me.Controls("pnlLH" & shtBitNo)
            If pnlLH.BackColor = allowedColor Then
                shtNoAllowed += 1
            End If
        Next
        Dim clr As Color
        If shtNoAllowed <= ((endNo - startNo) / 2) Then
            clr = allowedColor
        Else
            clr = deniedColor
        End If
        For shtBitNo As Short = startNo To endNo
            Dim pnlLH As Panel = Me.Controls("pnlLH" & CStr(shtBitNo))
            pnlLH.BackColor = clr
        Next

    End Sub

    Private Sub toggleAllowed(ByVal bttnNo As Short)
        'Reverse the settings for all day
        Dim shtNoAllowed As Short
        ' The seven cells of one hour column are 24 apart; for button 3 they are 3, 27, 51 and so
        ' on up to 147.
        Dim shtMAXNO As Short = bttnNo + 24 * 6 'we will have 7 hours to check in a row
        For shtBitNo As Short = bttnNo To shtMAXNO Step 24
            Dim pnlLH As Panel = Me.Controls("pnlLH" & shtBitNo)
            If pnlLH.BackColor = allowedColor Then
                shtNoAllowed += 1
            End If
        Next
        Dim clr As Color
        ' With three or fewer of the seven cells allowed the column is painted allowed; with four
        ' or more it is painted denied.
        If shtNoAllowed <= 3 Then
            clr = allowedColor
        Else
            clr = deniedColor
        End If
        For shtBitNo As Short = bttnNo To shtMAXNO Step 24
            Dim pnlLH As Panel = Me.Controls("pnlLH" & shtBitNo)
            pnlLH.BackColor = clr
        Next

    End Sub
End Class
