''' <summary>
''' xUnit tests that drive Form1 through showing and disposing, deleting its settings file first so
''' each run starts from designer defaults. They check the default site and mode choices and the
''' update timer, that toggling a site rewrites only its own line of a thirteen-line settings file,
''' and that comparing with no loaded page clears the link box.
''' </summary>
Public Class Form1Tests
    ''' <summary>
    ''' Where Form1 keeps its settings file, as SaveSettings and Form1_Load name it.
    ''' </summary>
    Private ReadOnly settingsFile As String = AmazonInternationalPriceComparator.My.MyProject.Application.Info.DirectoryPath & StringTable.GetText(277984241)

    <Fact>
    Public Sub StartShowsDesignerDefaultsAndStartsUpdateCheck()
        ' File.Delete does not throw when the file is absent, so a clean run needs no existence
        ' check.
        File.Delete(settingsFile)
        Using form As New Form1()
            form.Show()
            Assert.False(form.chkchina.Checked)
            For Each box As CheckBox In {form.chkaustria, form.chkcanada, form.chkfrance, form.chkgermany, form.chkitaly, form.chkjapan, form.chkspain, form.chkuk, form.chkusa}
                Assert.True(box.Checked, box.Name)
            Next
            Assert.True(form.rbdefault.Checked)
            ' Ten image-bearing boxes match the nine checked sites plus China.
            Assert.Equal(10, form.GroupBox1.Controls.OfType(Of CheckBox).Count(Function(box) box.Image IsNot Nothing))
            Assert.True(form.tmrupdate.Enabled)
        End Using
        ' Only showing and closing the form, with no change made, leaves no settings file behind.
        Assert.False(File.Exists(settingsFile))
    End Sub

    <Fact>
    Public Sub ChangingASiteAfterStartRewritesItsSettingsLine()
        File.Delete(settingsFile)
        Try
            Using form As New Form1()
                form.Show()
                form.chkchina.Checked = True
                Dim checkedLines As String() = File.ReadAllLines(settingsFile)
                form.chkchina.Checked = False
                Dim uncheckedLines As String() = File.ReadAllLines(settingsFile)
                Assert.Equal(13, uncheckedLines.Length)
                ' Index 2 is the only line that differs, so it holds China's state.
                Assert.NotEqual(checkedLines(2), uncheckedLines(2))
                Assert.Equal(checkedLines.Where(Function(line, index) index <> 2), uncheckedLines.Where(Function(line, index) index <> 2))
                Assert.Contains(form.cbamazon.Text, uncheckedLines(12))
            End Using
        Finally
            ' Removes the written file so later tests still start from defaults.
            File.Delete(settingsFile)
        End Try
    End Sub

    <Fact>
    Public Sub CompareWithNoPageInTheBrowserTakesAnEmptyLink()
        File.Delete(settingsFile)
        Using form As New Form1()
            form.Show()
            form.txtwebsite.Text = "typed"
            form.btncompare.PerformClick()
            Assert.Equal(String.Empty, form.txtwebsite.Text)
        End Using
    End Sub
End Class
