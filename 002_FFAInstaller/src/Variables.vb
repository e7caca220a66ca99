Friend Module Variables
    ''' <summary>
    ''' Chooses this installer's own texts; ProgLang is kept separately for the installed program.
    ''' </summary>
    Public Lang As Integer = 0 'Lingua per l'installer
    Public ProgLang As Integer = 0 ' Lingua di FFA
    ''' <summary>
    ''' Starts empty; the settings page sets it to the folder to install into.
    ''' </summary>
    Public Path As String = "" 'Percorso di programma
    Public AllProg As Boolean = True 'Metti il programma sotto Programmi (o toglilo)
    Public Desktop As Boolean = True 'Metti collegamento sul Desktop (o toglilo)
    Public Qstart As Boolean = False 'Metti la Staffetta Rapida del Computer (o toglila)
    Public Uninstall As Boolean = False 'Disinstallazione in corso
    Public UpDate As Boolean = False 'Aggiornamento Files
    Public Repair As Boolean = False 'Reimposta stato Predefinito
    Public AllProgPath As String = "" 'Imposta percorso menu avvio
    Public Psexec As Boolean = False
End Module
