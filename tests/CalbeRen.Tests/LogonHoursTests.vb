''' <summary>
''' Drives the logon hours control on a shown form. Its 21-byte value holds 168 bits, one per hour
''' of the week. The test sets and reads back that value, checks how UTC bits map to local grid
''' cells, and checks that a day button clears a whole day.
''' </summary>
Public Class LogonHoursTests

    <Fact>
    Public Sub LogonHoursBytesSetAndReadBackThroughTheGrid()
        Using f As New Form, lh As New SyriVanADLogonHours
            f.Controls.Add(lh)
            f.Show()
            ' Load allows every hour.
            Assert.Equal(Enumerable.Repeat(CByte(255), 21).ToArray, lh.LogonHours)

            Dim hours(20) As Byte
            For i As Integer = 0 To 20
                hours(i) = CByte((i * 37 + 5) Mod 256)
            Next
            lh.LogonHours = hours
            Assert.Equal(hours, lh.LogonHours)
            ' Assigning Nothing leaves the bytes set before in place.
            lh.LogonHours = Nothing
            Assert.Equal(hours, lh.LogonHours)

            ' The bytes are UTC; the grid shows local hours from Sunday 00:00.
            Dim bias As Integer = -CInt(TimeZoneInfo.Local.BaseUtcOffset.TotalHours)
            ' Only bit 0 is set, meaning the first UTC hour of Sunday.
            Dim utcSunday0(20) As Byte
            utcSunday0(0) = 1
            lh.LogonHours = utcSunday0
            For cell As Integer = 1 To 168
                ' Bias is the negated standard offset, and cells are 1-based. For UTC+2 the bias
                ' is -2, so (170 Mod 168) + 1 = 3: Sunday 02:00 local.
                Dim expected As Color = IIf(cell = ((168 - bias) Mod 168) + 1, Color.Blue, Color.White)
                Assert.Equal(expected, lh.Controls("pnlLH" & cell).BackColor)
            Next

            ' A day button with most hours allowed denies the whole day.
            lh.LogonHours = Enumerable.Repeat(CByte(255), 21).ToArray
            lh.bttnSunday.PerformClick()
            Dim bytes As Byte() = lh.LogonHours
            For cell As Integer = 0 To 167
                ' Local cell maps to bit (cell + bias) Mod 168, where adding 168 keeps the sum
                ' non-negative when bias is negative. For UTC+2, cell 0 is bit 166.
                Dim bit As Integer = (cell + bias + 168) Mod 168
                ' Only the 24 Sunday cells must read denied; every other hour stays allowed.
                Assert.Equal(cell >= 24, (bytes(bit \ 8) And (1 << (bit Mod 8))) <> 0)
            Next
        End Using
    End Sub
End Class
