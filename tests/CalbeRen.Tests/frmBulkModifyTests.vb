Imports System.Reflection

Public Class frmBulkModifyTests

    ''' <summary>
    ''' Loops with DoEvents until both workers are idle or the time runs out; the last DoEvents
    ''' delivers any completion already queued.
    ''' </summary>
    Private Shared Sub Pump(ByVal f As frmBulkModify, ByVal seconds As Integer)
        ' Lets Load and both directory workers finish, so their results are not posted to a
        ' closed form.
        Dim until As DateTime = DateTime.Now.AddSeconds(seconds)
        Do
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop While DateTime.Now < until AndAlso (f.bwkSchema.IsBusy Or f.bwkPrimaryGroupList.IsBusy)
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' LinkLabel has no public click, so the protected OnLinkClicked is invoked through reflection
    ''' with the label's first link.
    ''' </summary>
    Private Shared Sub Click(ByVal link As LinkLabel)
        GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance) _
            .Invoke(link, New Object() {New LinkLabelLinkClickedEventArgs(link.Links(0))})
    End Sub

    ''' <summary>
    ''' Returns Nothing when no template was built for the attribute, which the absence checks rely
    ''' on.
    ''' </summary>
    Private Shared Function Find(ByVal f As frmBulkModify, ByVal attribute As String) As BulkModifyTemplate
        Return f.BulkModifyTemplates.Find(Function(t) t.Attribute = attribute)
    End Function

    <Fact>
    Public Sub TickedBoxesAndFilledFieldsBecomeTemplatesOnOK()
        Dim f As New frmBulkModify
        f.ADBinding = New SyriVanLDAPBinding("localhost", "Administrator@corp.example", "P@ssw0rd1", -1, "DC=corp,DC=example", AuthenticationTypes.None)
        f.Show()
        ' Thirty seconds bounds the wait if the directory is slow or does not answer.
        Pump(f, 30)

        ' Account tab: an inner box opens only with its Enable box.
        Assert.False(f.chkAccountIsDisabled.Enabled)
        ' Ticking the Enable box is what makes the inner box editable.
        f.chkEnableAccountIsDisabled.Checked = True
        Assert.True(f.chkAccountIsDisabled.Enabled)
        f.chkAccountIsDisabled.Checked = True
        f.chkEnablePasswordNeverExpires.Checked = True
        f.chkEnableAccountExpires.Checked = True
        Assert.True(f.grpAccountExpires.Enabled)
        f.optExpireEndOf.Checked = True
        Assert.True(f.dtmAccountExpires.Enabled)
        f.dtmAccountExpires.Value = New Date(2030, 6, 30)

        ' General tab link fills the pattern.
        f.svsDisplayName.ModifyMode = BulkModifyTemplate.ModifyModes.Replace
        ' The mode is set first so the template built from the link's pattern uses Replace.
        Click(f.lnkDisplayName_LastNameFirstName)

        ' Profile tab: Connect opens the drive and folder, the link fills the folder.
        f.chkEnableHomeDrive.Checked = True
        Assert.True(f.txtHomeFolder.Enabled And f.cboHomeDrive.Enabled)
        f.cboHomeDrive.SelectedItem = "H:"
        Click(f.lnkHomeFolder)

        f.TabC.SelectedTab = f.tabAccount
        f.bttnLogonHours.PerformClick()
        Assert.Same(f.tabLogonHours, f.TabC.SelectedTab)
        f.chkLogonHoursEnabled.Checked = True
        Assert.True(f.LogonHours1.Enabled)

        ' Sessions tab: a non-zero spinner clears Never.
        f.chkEnableIdleSessionLimit.Checked = True
        f.numIdleHours.Value = 2
        Assert.False(f.chkIdleNever.Checked)

        ' OK turns each ticked Enable box and filled field into a template in BulkModifyTemplates.
        f.bttnOK.PerformClick()
        Application.DoEvents()

        Dim t As BulkModifyTemplate = Find(f, "AccountIsDisabled")
        Assert.Equal(New Object() {True}, t.NewValues.ToArray)
        Assert.Equal(BulkModifyTemplate.ModifyModes.Replace, t.ModifyMode)
        Assert.Equal(BulkModifyTemplate.FrameworkTypes.Boolean, t.FrameworkType)
        ' An Enable box ticked with its inner box unticked gives a False value, while an unticked
        ' Enable box gives no template at all.
        Assert.Equal(New Object() {False}, Find(f, "PasswordNeverExpires").NewValues.ToArray)
        Assert.Null(Find(f, "UserMustChangePassword"))

        t = Find(f, "accountExpires")
        ' Choosing end of the day stores the file time of the midnight that starts the next day.
        Assert.Equal(New Object() {New Date(2030, 7, 1).ToFileTime}, t.NewValues.ToArray)
        Assert.Equal(BulkModifyTemplate.FrameworkTypes.IADsLargeInteger, t.FrameworkType)

        t = Find(f, "displayName")
        ' The link writes surname then given name as attribute placeholders, and
        ' ReplacePlaceHolders is set so they are filled per object.
        Assert.Equal(New Object() {"<attr>sn</attr>, <attr>givenName</attr>"}, t.NewValues.ToArray)
        Assert.Equal(BulkModifyTemplate.ModifyModes.Replace, t.ModifyMode)
        Assert.True(t.ReplacePlaceHolders)

        Assert.Equal(New Object() {"\\server\share\<attr>sAMAccountName</attr>"}, Find(f, "homeDirectory").NewValues.ToArray)
        Assert.Equal(New Object() {"H:"}, Find(f, "homeDrive").NewValues.ToArray)
        Assert.Equal(BulkModifyTemplate.FrameworkTypes.ByteArray, Find(f, "LogonHours").FrameworkType)

        t = Find(f, "MaxIdleTime")
        ' The spinner's two hours are stored as 120 minutes in an Int32 template.
        Assert.Equal(New Object() {120}, t.NewValues.ToArray)
        Assert.Equal(BulkModifyTemplate.FrameworkTypes.Int32, t.FrameworkType)
    End Sub

    <Fact>
    Public Sub OctetStringGivesItsValueOnceHoweverOftenRead()
        Dim o As New OctetString
        o.Values = New ArrayList From {New Byte() {1, 2}}
        o.ModifyMode = BulkModifyTemplate.ModifyModes.Replace
        ' OK may read the value once more after a validation message.
        Call o.Values.ToArray()
        Assert.Equal(New Object() {New Byte() {1, 2}}, o.Values.ToArray)
    End Sub
End Class
