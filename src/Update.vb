''' <summary>
''' Compares the local version string with one fetched from the help URL. Any difference, not only a
''' newer remote version, flags an update and offers the download page. On Yes, the program ends.
''' </summary>
Module Update

    Private Local_Version As String = Variables.This
    Private Internet_Version As String

    Private WithEvents Api_Down As System.Net.WebClient
    Dim dlc As Integer = 0
    Dim dls As Integer = 0

    Sub Check_Update()
        Internet_Version = Get_Internet_String(My.Settings.Help_Url & "Update/version.html")
        If Local_Version <> Internet_Version Then
            Variables.Update_Available = True
            If MsgBox("An update is available!" + vbNewLine + "Do you want to download ?", MsgBoxStyle.YesNo, "Update") = MsgBoxResult.Yes Then
                Process.Start("http://garrorio.github.io/FirmTool/")
                End
            Else
                ' On No, the update flag stays set.
                Call Fonctions.Active_Control(False)
            End If

        End If
    End Sub
End Module
