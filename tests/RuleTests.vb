Imports System.IO

''' <summary>The rules and error paths that the jobs rest on.</summary>
Public Class RuleTests

    <Fact>
    Public Sub RecupererChaine_gives_nothing_when_a_marker_is_missing()
        ' The ")" before "(" is ignored, so the end marker is looked for only after the start
        ' marker; a missing marker on either side gives "".
        Assert.Equal("14E304", RecupererChaine(")10.3.1 (14E304)", "(", ")"))
        Assert.Equal("", RecupererChaine("10.3.1 14E304)", "(", ")"))
        Assert.Equal("", RecupererChaine("10.3.1 (14E304", "(", ")"))
    End Sub

    <Fact>
    Public Sub Get_Internet_Signed_reads_true_and_false()
        Assert.True(Get_Internet_Signed("iPhone9,2", "14F89"))
        Assert.False(Get_Internet_Signed("iPhone9,2", "10.3.1"))
    End Sub

    <Fact>
    Public Sub Get_Local_Size_gives_mebibytes()
        Dim file = Path.GetTempFileName()
        ' The upper bound 1572863 makes 1572864 bytes, that is 1.5 × 1048576, so the result is in
        ' mebibytes.
        IO.File.WriteAllBytes(file, New Byte(1572863) {})
        Assert.Equal(1.5, CDbl(Get_Local_Size(file)))
        IO.File.Delete(file)
    End Sub

    <Fact>
    Public Sub Header_blank_and_category_rows_ask_nothing()
        Run(Sub()
                Dim main = Loaded()
                ' This watcher must never fire; the closing Assert.Null proves that no row showed
                ' a box.
                Dim unasked = Answer(DialogResult.OK)
                For Each row In {"----- iPhone -----", "---- iPad Mini ---", ""}
                    ' Choosing a real model first makes each row a change away from a filled
                    ' state, so the test proves the row clears the versions and labels.
                    main.ComboBox1.SelectedItem = "iPhone9,2"
                    main.ComboBox1.SelectedItem = row
                    Assert.Empty(main.ComboBox2.Items)
                    Assert.Equal("Signed : N/A", main.Label_Signed.Text)
                    Assert.Equal("Filesize : N/A", main.Label_Size.Text)
                Next
                main.ComboBox1.SelectedItem = "iPhone9,2"
                main.ComboBox2.SelectedItem = ""
                Assert.False(main.Button_Download.Enabled)
                main.Button_Model.PerformClick()
                Dim help = App.MyProject.Forms.Model
                ' A category row in the help list keeps the form open and shows no identifier.
                help.ListBox1.SelectedItem = "---- iPad Mini ----"
                Assert.True(help.Visible)
                Assert.Null(unasked.Text)
            End Sub)
    End Sub

    <Fact>
    Public Sub An_empty_or_unsafe_file_name_gives_error_2()
        Run(Sub()
                Dim main = Loaded()
                main.ComboBox1.SelectedItem = "iPhone9,2"
                ' The other stand-in names the file "" for 14E304 and "../evil.ipsw" for 14F89.
                For Each version In {"10.3.1 (14E304)", "10.3.2 (14F89)"}
                    main.ComboBox2.SelectedItem = version
                    Dim told = Answer(DialogResult.OK)
                    ' The error box appears during the click itself, so it is armed just before.
                    ' Api_Url is restored once the click returns.
                    Pointing("Api_Url", OtherSite, Sub() main.Button_Download.PerformClick())
                    Assert.Equal("Error -2" & vbCrLf & "Check your internet connection !", told.Text)
                    ' After error -2 the model list is still usable.
                    Assert.True(main.ComboBox1.Enabled)
                Next
            End Sub)
    End Sub

End Class
