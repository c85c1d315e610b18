''' <summary>
''' Global state shared across modules and forms.
''' </summary>
Module Variables
    Public Type As String
    Public iOS As String
    Public FileDirectory As String
    Public Filesize As String
    Public Download_engaged As Integer = 0
    Public Signed As String
    Public Desktop As String = Environment.GetFolderPath(Environment.SpecialFolder.Desktop) + "\"
    Public Temp_Passe As Integer = 0
    Public Taille_Actuelle As String = 0

    ''' <summary>
    ''' Update compares this local version string as plain text.
    ''' </summary>
    Public This As String = "2.1"
    Public Update_Available As Boolean = False


End Module
