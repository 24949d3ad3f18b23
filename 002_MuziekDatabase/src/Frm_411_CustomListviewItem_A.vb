''' <summary>
''' A row of the MuziekDatabase Verkenner list (Frm_411): a file or folder with its match state
''' against the database and the track details fetched for it. Frm_204 and Frm_402 read the rows
''' when they are dragged onto them.
''' </summary>
Public Class CustomListviewItem_A
    Inherits ListViewItem

    ''' <summary>
    ''' NOT_CHECKED must stay 0: callers test SyncStatus &lt;&gt; 0 for "checked".
    ''' </summary>
    Public Enum enumSyncStatus
        NOT_CHECKED = 0
        CHECKED_AUDIO_MATCH = 1
        CHECKED_AUDIO_NO_MATCH = 2
        CHECKED_NO_MATCH = 3
        CHECKED_ALBUMCOVER = 4
        CHECKED_FOLDER = 5
        AUDIO_MISSING = 6
    End Enum

    Public Enum enumFolderContentType
        FILE = 0
        FOLDER = 1
    End Enum

    Public Property SyncStatus As enumSyncStatus = enumSyncStatus.NOT_CHECKED
    Public Property FolderContentType As enumFolderContentType = enumFolderContentType.FILE
    Public Property TrackID As Integer
    Public Property ArtiestID As Integer
    Public Property AlbumID As Integer
    Public Property SPECIFIC_ID As Integer
    Public Property OriginalIndex As Integer
    ''' <summary>0 = not checked by Bass.Net yet, 1 = playable, -1 = not playable.</summary>
    Public Property BassNetAudioFileChecked As Integer
    ''' <summary>Size in MB.</summary>
    Public Property FileSize As Single
    ''' <summary>The folder of the file, ending in a separator.</summary>
    Public Property FilePath As String = ""
    Public Property IsBronMap As Boolean
    Public Property IsShown As Boolean = True
    Public Property IsFileDeleted As Boolean
    Public Property TrackDurationDone As Boolean
    Public Property DatabaseDetailsFetched As Boolean
    Public Property TrackDuration As String = ""
    Public Property AudioTime As String
    Public Property Artiest As String = ""
    Public Property Titel As String = ""
    Public Property Uitvoering As String = ""
    Public Property Genre As String = ""
    Public Property Componist As String = ""
    Public Property Jaar As String = ""
    Public Property Kwaliteit As String = ""
    Public Property TrackTime As String = ""

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Copies the row with its own fields, so the copy kept in the filter cache keeps its state.
    ''' </summary>
    Public Overrides Function Clone() As Object
        Dim objClone As New CustomListviewItem_A
        objClone.Text = Me.Text
        For intIndex As Integer = 1 To Me.SubItems.Count - 1
            objClone.SubItems.Add(Me.SubItems(intIndex).Text)
        Next
        objClone.Name = Me.Name
        objClone.Tag = Me.Tag
        objClone.ImageKey = Me.ImageKey
        objClone.ForeColor = Me.ForeColor
        objClone.BackColor = Me.BackColor
        objClone.SyncStatus = SyncStatus
        objClone.FolderContentType = FolderContentType
        objClone.TrackID = TrackID
        objClone.ArtiestID = ArtiestID
        objClone.AlbumID = AlbumID
        objClone.SPECIFIC_ID = SPECIFIC_ID
        objClone.OriginalIndex = OriginalIndex
        objClone.BassNetAudioFileChecked = BassNetAudioFileChecked
        objClone.FileSize = FileSize
        objClone.FilePath = FilePath
        objClone.IsBronMap = IsBronMap
        objClone.IsShown = IsShown
        objClone.IsFileDeleted = IsFileDeleted
        objClone.TrackDurationDone = TrackDurationDone
        objClone.DatabaseDetailsFetched = DatabaseDetailsFetched
        objClone.TrackDuration = TrackDuration
        objClone.AudioTime = AudioTime
        objClone.Artiest = Artiest
        objClone.Titel = Titel
        objClone.Uitvoering = Uitvoering
        objClone.Genre = Genre
        objClone.Componist = Componist
        objClone.Jaar = Jaar
        objClone.Kwaliteit = Kwaliteit
        objClone.TrackTime = TrackTime
        Return objClone
    End Function
End Class
