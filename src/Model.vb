''' <summary>
''' Loads two line lists from the help URL: one fills the list box, and the other holds
''' "name=identifier" lines. Picking a non-header entry finds its identifier and shows it in a
''' message box. It then selects that identifier in Form1's combo box and closes this form. Closing
''' always shows Form1 again and hides this form.
''' </summary>
Public Class Model
    Private Amodel() As String
    Private Am() As String

    Private Sub Model_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim amText As String = Get_File(My.Settings.Help_Url & "Am.html")
        ' Splits on line feeds only, so each line of the fetched text becomes one list entry, in
        ' file order.
        Me.Am = amText.Split(ControlChars.Lf)
        Dim amodelText As String = Get_File(My.Settings.Help_Url & "Amodel.html")
        Me.Amodel = amodelText.Split(ControlChars.Lf)
        For i As Integer = 0 To Me.Am.Count - 1
            ListBox1.Items.Add(Me.Am(i))
        Next
    End Sub

    Private Sub Model_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Form1.Show()
        Me.Hide()
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ListBox1.SelectedIndexChanged
        ' Header matching is an exact text comparison, so a header with different dashes or
        ' spacing would be looked up like a model.
        If ListBox1.SelectedItem = "----- iPod -----" Or ListBox1.SelectedItem = "----- iPhone -----" Or ListBox1.SelectedItem = "---- iPad Pro ----" Or ListBox1.SelectedItem = "------ iPad ------" Or ListBox1.SelectedItem = "---- iPad Mini ----" Then
            'Do niet doorgaan als je op een categorie klikt

        Else
            Return_Identifiant(ListBox1.SelectedItem)
        End If
    End Sub

    Sub Return_Identifiant(ByVal Model As String)
        ' The name to find comes from the list box's current selection.
        Dim ItemName As String = ListBox1.SelectedItem
        Dim Identifiant As String
        For Each Information In Amodel
            ' Only the line that starts with the selected name and "=" matches; removing "name="
            ' leaves the identifier, so "A=B" gives "B".
            If Information.StartsWith(ItemName & "=") Then
                Identifiant = Replace(Information, ListBox1.SelectedItem + "=", "")
                MsgBox(Identifiant)
                Form1.ComboBox1.SelectedItem = Identifiant
                ' Closing runs Model_FormClosing, which brings Form1 back.
                Me.Close()
            End If
        Next

    End Sub

    Function Get_File(ByVal url As String)
        ' Returns whatever Get_Internet_String gives for the URL.
        Return Get_Internet_String(url)
    End Function


End Class
