''' <summary>
''' Shows and edits three rename settings held through a Utility: whether a personal tag is used,
''' its text, and the code for what to do when the target name exists. Load turns the stored codes
''' into control states. OK writes them back as "0", "1" or "2" and closes. Cancel closes without
''' writing.
''' </summary>
Public Class frmRenameSettings

    Private objUtility As New Utility

    ''' <summary>
    ''' Shows the stored settings; where nothing is stored, the tag is off and "add the time" is chosen.
    ''' </summary>
    Private Sub frmRenameSettings_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        chkPersonalize.Checked = (objUtility.FileNamingOption = "1")
        txtPersonalize.Text = objUtility.PersonalizeOption
        Select Case objUtility.OverWriteOption
            Case "0"
                optCancel.Checked = True
            Case "1"
                optReplace.Checked = True
            Case Else
                optAddTime.Checked = True
        End Select
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        objUtility.FileNamingOption = IIf(chkPersonalize.Checked, "1", "0")
        objUtility.PersonalizeOption = txtPersonalize.Text
        If optCancel.Checked Then
            objUtility.OverWriteOption = "0"
        ElseIf optReplace.Checked Then
            objUtility.OverWriteOption = "1"
        Else
            ' If neither Cancel nor Replace is checked, "2" is saved, the same fallback Load uses.
            objUtility.OverWriteOption = "2"
        End If
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

End Class
