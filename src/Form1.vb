' Lets the user pick a device model and then a firmware version from text lists fetched over the
' network, shows whether that version is signed and how large it is, and downloads it to the
' desktop. Loading fills ComboBox1 and picking a model fills ComboBox2. Picking a version sets
' Variables.iOS and enables the download button. The download resolves the file name through the
' API and starts Timer1. Timer2 divides Taille_Actuelle, which Timer1 updates, by Temp_Passe,
' which T_Time counts.
Imports System
Imports System.IO
Imports System.Windows.Forms
Imports Microsoft.Win32

Public Class Form1
    Private Sub Form1_Click(sender As Object, e As EventArgs) Handles MyBase.Click
        If Update_Available = True Then
            MsgBox("The software must be updated to work optimally !")
        End If
    End Sub
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Hide()
        ' Every list comes from the network, so without a connection the form shows a warning and
        ' End stops the whole application.
        If IsConnectionAvailable() = False Then
            MsgBox("Please connect to internet", MsgBoxStyle.Critical, "Warning")
            Active_Control(False)
            End
        End If
        Check_Update() 'Check for update
        Label_V.Text = "V" & This


        Dim responseString() As String
        ' Each line of the response becomes one item, split on LF only, so a trailing newline adds
        ' an empty item that the selection handlers skip.
        responseString = Split(Get_Internet_String(My.Settings.Models_Url & "model.html"), vbLf)
        Dim I As Integer
        For I = 0 To responseString.Count - 1
            ComboBox1.Items.Add(responseString(I))
        Next
    End Sub
    Private Sub ComboBox1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        ComboBox2.Items.Clear()
        Label_Signed.Text = "Signed : N/A"
        Label_Size.Text = "Filesize : N/A"
        ' Choosing a header row or a blank item clears the version list and the labels, then
        ' returns before any request is made.
        If ComboBox1.SelectedItem = "----- iPhone -----" Or ComboBox1.SelectedItem = "------ iPod ------" Or ComboBox1.SelectedItem = "---- iPad Mini ---" Or ComboBox1.SelectedItem = "------ iPad ------" Or ComboBox1.SelectedItem = "---- iPad Pro ----" Or ComboBox1.SelectedItem = "" Or ComboBox1.SelectedItem = " " Then
            Exit Sub
        End If
        Button_Download.Enabled = False
        ' The fourth argument of Replace is the start position, not a count, so every comma is
        ' removed: "iPad7,11" becomes "iPad711".
        Dim Device As String = Replace(ComboBox1.SelectedItem, ",", "", 1)
        Dim url As String = My.Settings.Models_Url & "Device/" & Device & ".html"
        Dim responseString() As String
        responseString = Split(Get_Internet_String(url), vbLf)
        Dim I As Integer
        For I = 0 To responseString.Count - 1
            ComboBox2.Items.Add(responseString(I))
        Next
        ' Type is set only after the version list loads, and the download URL is built from it.
        Variables.Type = ComboBox1.SelectedItem
    End Sub
    Private Sub ComboBox2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ComboBox2.SelectedIndexChanged
        If ComboBox2.SelectedItem = "" Or ComboBox2.SelectedItem = " " Then
            Exit Sub
        End If
        Dim iOS_Version As String = ComboBox2.SelectedItem
        Label_Signed.Text = "Signed : N/A"
        Label_Size.Text = "Filesize : N/A"
        ' For an item with brackets, only what RecupererChaine returns for the "(" and ")"
        ' delimiters is stored, not the whole item.
        If iOS_Version.Contains("(") = True Then
            Variables.iOS = RecupererChaine(ComboBox2.SelectedItem, "(", ")")
        Else
            Variables.iOS = ComboBox2.SelectedItem
        End If
        Signed = Get_Internet_Signed(ComboBox1.SelectedItem, iOS)
        Label_Signed.Text = "Signed : " & Signed
        ' Treats the returned size as bytes and converts it to Mo: 3221225472 / 1048576 = 3072.
        Filesize = CInt(Get_Internet_Size(ComboBox1.SelectedItem, iOS) / 1048576)
        Label_Size.Text = "Filesize : " & Filesize & " Mo"
        Button_Download.Enabled = True
    End Sub
    Private Sub Button_Download_Click(sender As Object, e As EventArgs) Handles Button_Download.Click
        Active_Control(False)
        Dim ipswFileName As String = Get_Internet_String(My.Settings.Api_Url & Variables.Type & "/" & iOS & "/filename")
        ' Requiring a non-empty name keeps Desktop & name a single file in that folder.
        If ipswFileName <> "" AndAlso IsPlainFileName(ipswFileName) Then 'if ipsw founded
            FileDirectory = Desktop & ipswFileName
            MsgBox("This file will be created :" & vbCrLf & FileDirectory)
            Download_ipsw(Variables.Type, iOS)
            Timer1.Start()
        Else
            MsgBox("Error -2" & vbCrLf & "Check your internet connection !", MsgBoxStyle.Critical, "WARNING")
            Active_Control(True)
        End If
    End Sub
    ''' <summary>
    ''' Rejects any name that contains a directory or volume separator, or that trims to "." or
    ''' "..".
    ''' </summary>
    Private Shared Function IsPlainFileName(name As String) As Boolean
        If name.IndexOfAny(New Char() {Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar, Path.VolumeSeparatorChar}) >= 0 Then
            Return False
        End If
        Dim trimmed As String = name.Trim()
        Return trimmed <> "." AndAlso trimmed <> ".."
    End Function
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        ' Reads the size twice: once rounded by CInt for the caption, and once unrounded into
        ' Taille_Actuelle for the rate.
        Dim text_size As String = CInt(Get_Local_Size(FileDirectory)).ToString
        Taille_Actuelle = Get_Local_Size(FileDirectory)
        GroupBox2.Text = "Download : " & text_size & " Mo"
    End Sub
    Private Sub Button_Model_Click(sender As Object, e As EventArgs) Handles Button_Model.Click
        Me.Hide()
        Model.Show()
    End Sub
    Private Sub T_Time_Tick(sender As Object, e As EventArgs) Handles T_Time.Tick
        ' Adds one per tick and serves as the elapsed-time divisor in Timer2.
        Temp_Passe += 1
    End Sub
    Private Sub Timer2_Tick(sender As Object, e As EventArgs) Handles Timer2.Tick
        ' Rounds to two decimals, e.g. 150 / 60 = 2.5 Mo/s.
        Dim debit As String = Math.Round(Taille_Actuelle / Temp_Passe, 2)
        Label_Deb.Text = "Debit : " & debit & " Mo/s"
    End Sub
End Class
