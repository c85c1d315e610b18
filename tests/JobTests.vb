Imports System.IO
Imports System.Reflection
Imports System.Threading

''' <summary>One test a job of ../shared/JOBS.md, through the program's own handlers.</summary>
Public Class JobTests

    <Fact>
    Public Sub Start_lists_the_models_and_shows_the_version()
        Run(Sub()
                Dim main = Loaded()
                Assert.Equal("V2.1", main.Label_V.Text)
                Assert.False(Update_Available)
                Assert.Equal(12, main.ComboBox1.Items.Count)
                Assert.Equal("----- iPhone -----", main.ComboBox1.Items(0))
                Assert.Equal("iPad6,8", main.ComboBox1.Items(10))
            End Sub)
    End Sub

    <Fact>
    Public Sub No_connection_when_the_check_address_does_not_answer()
        ' Nothing is expected to answer on loopback port 1, so the connection check must report
        ' False. Pointing puts Check_Url back even if the assertion throws.
        Pointing("Check_Url", "http://127.0.0.1:1/", Sub() Assert.False(IsConnectionAvailable()))
    End Sub

    <Fact>
    Public Sub Update_declined_disables_the_controls_and_a_click_says_so()
        Pointing("Help_Url", OtherSite,
                 Sub() Run(Sub()
                               Dim asked = Answer(DialogResult.No)
                               Dim main = Loaded()
                               Assert.Equal("An update is available!" & vbNewLine & "Do you want to download ?", asked.Text)
                               Assert.False(main.ComboBox1.Enabled Or main.ComboBox2.Enabled Or main.Button_Model.Enabled)
                               Dim told = Answer(DialogResult.OK)
                               ' OnClick is protected, so reflection raises a click on the form
                               ' itself rather than on one of its controls.
                               GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(main, {EventArgs.Empty})
                               Assert.Equal("The software must be updated to work optimally !", told.Text)
                           End Sub))
        ' The declined update leaves the shared Update_Available flag set. Clearing it keeps the
        ' start test, which asserts False, from seeing it.
        Update_Available = False
    End Sub

    <Fact>
    Public Sub Choosing_a_model_lists_its_versions()
        Run(Sub()
                Dim main = Loaded()
                main.ComboBox1.SelectedItem = "iPhone9,2"
                Assert.Equal({"10.3.2 (14F89)", "10.3.1 (14E304)", ""}, main.ComboBox2.Items.Cast(Of String)())
            End Sub)
    End Sub

    <Fact>
    Public Sub Choosing_a_version_shows_signed_and_size_and_enables_download()
        Run(Sub()
                Dim main = Loaded()
                main.ComboBox1.SelectedItem = "iPhone9,2"
                main.ComboBox2.SelectedItem = "10.3.1 (14E304)"
                Assert.Equal("Signed : False", main.Label_Signed.Text)
                Assert.Equal("Filesize : 3 Mo", main.Label_Size.Text)
                Assert.True(main.Button_Download.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub Download_saves_the_file_on_the_desktop_with_progress()
        Run(Sub()
                Dim main = Loaded()
                main.ComboBox1.SelectedItem = "iPod7,1"
                main.ComboBox2.SelectedItem = "10.3.2 (14F89)"
                ' The click blocks in the modal box that shows the target path, so the answer must
                ' be armed before PerformClick.
                Dim told = Answer(DialogResult.OK)
                main.Button_Download.PerformClick()
                Assert.Equal("This file will be created :" & vbCrLf & Desktop & "iPod7,1_10.3.2_14F89_Restore.ipsw", told.Text)
                Dim done = Answer(DialogResult.OK)
                Dim percents As New HashSet(Of String)
                Dim waited = Stopwatch.StartNew()
                Do While done.Text Is Nothing AndAlso waited.Elapsed.TotalSeconds < 30
                    Application.DoEvents()
                    percents.Add(main.Label_Pourcent.Text)
                    Thread.Sleep(20)
                Loop
                Assert.Equal("The IPSW has been downloaded !" & vbNewLine & "It's now on your desktop !", done.Text)
                Assert.True(percents.Count > 3)
                Assert.Equal("100 %", main.Label_Pourcent.Text)
                ' The regex accepts either 1 or 2 Mo for the 2 MiB download.
                Assert.Matches("^Download : [1-2] Mo$", main.GroupBox2.Text)
                Assert.Matches("^Debit : [0-9.,]+ Mo/s$", main.Label_Deb.Text)
                Assert.True(main.ComboBox1.Enabled And main.ComboBox2.Enabled And main.Button_Model.Enabled)
                Dim saved = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Desktop), "iPod7,1_10.3.2_14F89_Restore.ipsw")
                Assert.Equal(2097152, New FileInfo(saved).Length)
                File.Delete(saved)
                ' A download that fails says so, gives the controls back and stops the timers.
                main.ComboBox2.SelectedIndex = -1
                main.ComboBox2.SelectedItem = "10.3.2 (14F89)"
                ' Answers the path box; its text is not checked this time.
                Answer(DialogResult.OK)
                Pointing("Api_Url", OtherSite & "gone/", Sub() main.Button_Download.PerformClick())
                Dim failed = Answer(DialogResult.OK)
                waited.Restart()
                Do While failed.Text Is Nothing AndAlso waited.Elapsed.TotalSeconds < 30
                    Application.DoEvents()
                Loop
                Assert.StartsWith("The IPSW could not be downloaded !" & vbNewLine, failed.Text)
                Assert.True(main.ComboBox1.Enabled And main.ComboBox2.Enabled And main.Button_Model.Enabled)
                Assert.False(main.Timer1.Enabled Or main.Timer2.Enabled Or main.T_Time.Enabled)
                ' Removes whatever the failed download left; File.Delete does not throw for a
                ' missing file.
                File.Delete(saved)
            End Sub)
    End Sub

    <Fact>
    Public Sub Help_turns_a_name_into_its_identifier_and_selects_it()
        Run(Sub()
                Dim main = Loaded()
                ' Opening the help form hides the main form until a name is chosen.
                main.Button_Model.PerformClick()
                Dim help = App.MyProject.Forms.Model
                Assert.False(main.Visible)
                Assert.Contains("iPhone SE", help.ListBox1.Items.Cast(Of String)())
                Dim told = Answer(DialogResult.OK)
                help.ListBox1.SelectedItem = "iPhone SE"
                Assert.Equal("iPhone8,4", told.Text)
                Assert.Equal("iPhone8,4", main.ComboBox1.SelectedItem)
                Assert.Equal("10.3.2 (14F89)", main.ComboBox2.Items(0))
                Assert.False(help.Visible)
                Assert.True(main.Visible)
                ' "iPhone 7" gives its own identifier alone, not also the line of "iPhone 7 Plus".
                main.Button_Model.PerformClick()
                ' Up to two boxes are answered. If "iPhone 7" also matched the "iPhone 7 Plus"
                ' line, a second box would show that identifier, and the reply keeps the last
                ' text.
                Dim shown = Answer(DialogResult.OK, 2)
                App.MyProject.Forms.Model.ListBox1.SelectedItem = "iPhone 7"
                Assert.Equal("iPhone9,1", shown.Text)
            End Sub)
    End Sub

End Class
