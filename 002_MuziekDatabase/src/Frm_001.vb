' Partial Windows form part declaring a delegate type for passing one ListViewItem.
Partial Public Class Frm_001
    Inherits System.Windows.Forms.Form

    Public Delegate Sub SetListItem(ByVal lstItem As System.Windows.Forms.ListViewItem)


End Class
