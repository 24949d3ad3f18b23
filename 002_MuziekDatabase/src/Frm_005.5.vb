' Declares two delegate types on the form that share one shape, a picture box, a picture-info
' object and a label, differing only in the info type.
Imports MuziekDatabase.MuziekClass
Imports System.Data.OleDb
Imports System.Drawing.Imaging


Partial Public Class Frm_005
    Inherits System.Windows.Forms.Form

#Region "LOAD PICTUREBOX ARTIEST"

    ''' <summary>
    ''' Same parameter order as the album delegate below, so a target method must accept artist info
    ''' in the middle position.
    ''' </summary>
    Private Delegate Sub SetPictureBox_Picture_delegate_artiest(pb As PictureBox, cpaiX As classPictureArtistInfo, lbl As Label)

#End Region

#Region "LOAD PICTUREBOX ALBUM"

    Private Delegate Sub SetPictureBox_Picture_delegate_album(pb As PictureBox, cpaiX As classPictureAlbumInfo, lbl As Label)

#End Region

End Class
