' Helpers for one form: checking connectivity, fetching text from the API whose base URL is in
' settings, reading a build's file size and signed flag, and downloading the file asynchronously
' into FileDirectory. Download_ipsw starts a WebClient kept in the WithEvents field, so its
' progress and completion events reach the two handlers at the end. Those handlers update Form1's
' progress bar and label, stop the form's timers and reset the shared Download_engaged,
' Taille_Actuelle and Temp_Passe.
Imports System.Net
Imports System.IO
Imports System.Net.WebClient
Module Fonctions

    Private WithEvents Api_Down As WebClient

    Public Function IsConnectionAvailable() As Boolean
        Dim uriSite As New Uri(My.Settings.Check_Url)
        Dim reqFC As WebRequest = WebRequest.Create(uriSite)
        Dim repFC As WebResponse
        Try
            ' Any response counts as connected; an exception, including one for an error status,
            ' gives False.
            repFC = reqFC.GetResponse
            repFC.Close()
            repFC = Nothing
            Return True
        Catch ex As Exception
            repFC = Nothing
            reqFC = Nothing
            Return False
        End Try
    End Function

    Public Sub Active_Control(ByVal Yes_No As Boolean)
        Form1.ComboBox1.Enabled = Yes_No
        Form1.ComboBox2.Enabled = Yes_No
        ' Button_Download is disabled whatever Yes_No is.
        Form1.Button_Download.Enabled = False
        Form1.Button_Model.Enabled = Yes_No
    End Sub

    Private Sub Enable_Tls12()
        ' The Or keeps protocols already enabled and adds TLS 1.2 for every later request in the
        ' process.
        ServicePointManager.SecurityProtocol = ServicePointManager.SecurityProtocol Or SecurityProtocolType.Tls12
    End Sub

     Public Function Get_Internet_String(ByVal url As String)
        Enable_Tls12()
        Dim S As String
        Using wbc As WebClient = New WebClient()
            S = wbc.DownloadString(New Uri(url))
        End Using
        ' Paragraph tags are removed so a value the API wraps in p tags comes back bare.
        Dim result = Replace(S, "<p>", "")
        result = Replace(result, "</p>", "")
        Return result
    End Function

    Public Function RecupererChaine(ByVal Chaine As String, ByVal Chaine1 As String, ByVal Chaine2 As String) As String
        Dim valeur As String
        valeur = String.Empty
        Dim I, dernierIndex As Integer

        I = Chaine.IndexOf(Chaine1, 0)
        If I <> -1 Then
            I = I + Chaine1.Length
            dernierIndex = Chaine.IndexOf(Chaine2, I)

            If dernierIndex <> -1 Then
                valeur = Chaine.Substring(I, dernierIndex - I)
            End If
        End If
        Return valeur
    End Function

    Function Get_Internet_Size(ByVal _Model As String, ByVal _Version_Build As String)
        Dim _url_Size = My.Settings.Api_Url + _Model + "/" + _Version_Build + "/filesize"
        Return Get_Internet_String(_url_Size)
    End Function

    Public Function Get_Internet_Signed(ByVal _Model As String, ByVal _Version_Build As String)
        Dim Check_Signed As Boolean
        Dim url = My.Settings.Api_Url + _Model + "/" + _Version_Build + "/info.json"
        Dim info = Get_Internet_String(url)
        ' The text must match exactly, with one space and a trailing comma. If neither form is
        ' found, Check_Signed keeps its default of False.
        If info.Contains(ControlChars.Quote & "signed" & ControlChars.Quote & ": true,") Then
            Check_Signed = True
        ElseIf info.Contains(ControlChars.Quote & "signed" & ControlChars.Quote & ": false,") Then
            Check_Signed = False
        End If
        Return (Check_Signed)
    End Function

    Function Get_Local_Size(ByVal _File As String)
        Dim _Info = My.Computer.FileSystem.GetFileInfo(_File)
        Dim SIZE_Local As String
        ' Bytes become mebibytes, so 3145728 bytes gives 3. The Double is converted to a String on
        ' assignment.
        SIZE_Local = _Info.Length / 1048576
        Return (SIZE_Local)
    End Function

    Public Sub Download_ipsw(ByVal _model_ As String, ByVal _ios_ As String)
        Enable_Tls12()
        ' Each call replaces the field, so the handlers then follow only the newest client.
        Api_Down = New WebClient
        Api_Down.DownloadFileAsync(New Uri(My.Settings.Api_Url & _model_ & "/" & _ios_ & "/url/dl"), FileDirectory)
        Form1.T_Time.Start()
        Form1.Timer2.Start()
    End Sub

    Private Sub Api_Down_DownloadProgressChanged(ByVal sender As Object, ByVal e As System.Net.DownloadProgressChangedEventArgs) Handles Api_Down.DownloadProgressChanged
        Form1.ProgressBar1.Value = e.ProgressPercentage
        Form1.Label_Pourcent.Text = Form1.ProgressBar1.Value.ToString() + " %"
        If Form1.ProgressBar1.Value = 100 Then
            Download_engaged = Download_engaged + 1
            ' Only the first 100 % report in a download shows the message and stops the timers.
            If Download_engaged = 1 Then
                MsgBox("The IPSW has been downloaded !" & vbNewLine & "It's now on your desktop !", MsgBoxStyle.Information, "FirmTool")
                Active_Control(True)
                Form1.Timer1.Stop()
                Form1.Timer2.Stop()
                Form1.T_Time.Stop()
                Taille_Actuelle = 0
                Temp_Passe = 0
            End If
        Else
        End If
    End Sub

    Private Sub Api_Down_DownloadFileCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs) Handles Api_Down.DownloadFileCompleted
        ' Progress may report 100 % more than once; the counter stays up until the download ends.
        Download_engaged = 0
        If e.Error IsNot Nothing Then
            ' The timers stop before the message, as a tick on a file that was never made would throw.
            Active_Control(True)
            Form1.Timer1.Stop()
            Form1.Timer2.Stop()
            Form1.T_Time.Stop()
            Taille_Actuelle = 0
            Temp_Passe = 0
            MsgBox("The IPSW could not be downloaded !" & vbNewLine & e.Error.Message, MsgBoxStyle.Critical, "FirmTool")
        End If
    End Sub

End Module
