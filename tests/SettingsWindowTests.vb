''' <summary>
''' Drives the settings window: values written through one Utility must appear in a new
''' frmRenameSettings, and the button pressed decides whether edits reach storage. Show runs the
''' Load handler, and PerformClick runs a button handler, whose Close disposes the modeless form.
''' </summary>
Public Class SettingsWindowTests

    <Fact>
    Public Sub ShowsStoredSettingsAndOkStoresTheChanges()
        Dim objUtility As New Utility
        objUtility.FileNamingOption = "1"
        objUtility.PersonalizeOption = "abc"
        objUtility.OverWriteOption = "0"
        Dim frm As New frmRenameSettings
        frm.Show()
        Assert.True(frm.chkPersonalize.Checked)
        Assert.Equal("abc", frm.txtPersonalize.Text)
        Assert.True(frm.optCancel.Checked)

        frm.chkPersonalize.Checked = False
        frm.txtPersonalize.Text = "xyz"
        frm.optReplace.Checked = True
        frm.btnOK.PerformClick()

        Assert.True(frm.IsDisposed)
        Assert.Equal("0", objUtility.FileNamingOption)
        Assert.Equal("xyz", objUtility.PersonalizeOption)
        Assert.Equal("1", objUtility.OverWriteOption)
    End Sub

    <Fact>
    Public Sub WithNothingStoredShowsNoTagAndAddTime_CancelStoresNothing()
        Settings.Clear()
        Dim frm As New frmRenameSettings
        frm.Show()
        Assert.False(frm.chkPersonalize.Checked)
        Assert.True(frm.optAddTime.Checked)

        frm.chkPersonalize.Checked = True
        frm.optCancel.Checked = True
        frm.btnCancel.PerformClick()

        Assert.True(frm.IsDisposed)
        ' Fresh Utility instances read storage again, so these checks see only what Cancel wrote,
        ' which is nothing: an empty naming option and the "2" fallback.
        Assert.Equal("", New Utility().FileNamingOption)
        Assert.Equal("2", New Utility().OverWriteOption)
    End Sub

End Class
