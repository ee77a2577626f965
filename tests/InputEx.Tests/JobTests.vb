''' <summary>
''' One test a job of shared/JOBS.md, through the sample's Form1 hosting InputEx1.
''' </summary>
Public Class JobTests

    <Fact>
    Public Sub Job01_StartLoadsListsAndEnablesGroupsForMode()
        Using s As New SampleForm
            Assert.Equal(9, s.Form.cboInputMode.Items.Count)
            Assert.True(s.Form.grpSetNumeric.Enabled)
            Assert.False(s.Form.grpSetString.Enabled)
            Assert.False(s.Form.grpCalculate.Enabled)
            Assert.False(s.Form.txtMinimum.Enabled)
            s.Form.cboRangeCheck.SelectedItem = "する"
            Assert.True(s.Form.txtMinimum.Enabled)
            Assert.True(s.Form.txtMaximum.Enabled)
            s.Form.cboInputMode.SelectedItem = "文字列"
            Assert.True(s.Form.grpSetString.Enabled)
            Assert.False(s.Form.grpSetNumeric.Enabled)
        End Using
    End Sub

End Class
