<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Frm_013
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lblNowPlaying = New System.Windows.Forms.Label()
        Me.pgbPosition = New System.Windows.Forms.ProgressBar()
        Me.lblTime = New System.Windows.Forms.Label()
        Me.btnPlay = New System.Windows.Forms.Button()
        Me.btnPause = New System.Windows.Forms.Button()
        Me.btnStop = New System.Windows.Forms.Button()
        Me.btnNext = New System.Windows.Forms.Button()
        Me.lstvHDATracks = New System.Windows.Forms.ListView()
        Me.clmTitel = New System.Windows.Forms.ColumnHeader()
        Me.clmArtiest = New System.Windows.Forms.ColumnHeader()
        Me.clmTijd = New System.Windows.Forms.ColumnHeader()
        Me.clmStatus = New System.Windows.Forms.ColumnHeader()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.tmrPlayback = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'lblNowPlaying
        '
        Me.lblNowPlaying.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNowPlaying.AutoEllipsis = True
        Me.lblNowPlaying.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNowPlaying.Location = New System.Drawing.Point(12, 9)
        Me.lblNowPlaying.Name = "lblNowPlaying"
        Me.lblNowPlaying.Size = New System.Drawing.Size(496, 20)
        Me.lblNowPlaying.TabIndex = 0
        '
        'pgbPosition
        '
        Me.pgbPosition.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pgbPosition.Location = New System.Drawing.Point(12, 34)
        Me.pgbPosition.Maximum = 1000
        Me.pgbPosition.Name = "pgbPosition"
        Me.pgbPosition.Size = New System.Drawing.Size(390, 16)
        Me.pgbPosition.TabIndex = 1
        '
        'lblTime
        '
        Me.lblTime.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTime.Location = New System.Drawing.Point(408, 34)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.Size = New System.Drawing.Size(100, 16)
        Me.lblTime.TabIndex = 2
        Me.lblTime.Text = "00:00 / 00:00"
        Me.lblTime.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnPlay
        '
        Me.btnPlay.Location = New System.Drawing.Point(12, 58)
        Me.btnPlay.Name = "btnPlay"
        Me.btnPlay.Size = New System.Drawing.Size(80, 25)
        Me.btnPlay.TabIndex = 3
        Me.btnPlay.Text = "Afspelen"
        Me.btnPlay.UseVisualStyleBackColor = True
        '
        'btnPause
        '
        Me.btnPause.Location = New System.Drawing.Point(98, 58)
        Me.btnPause.Name = "btnPause"
        Me.btnPause.Size = New System.Drawing.Size(80, 25)
        Me.btnPause.TabIndex = 4
        Me.btnPause.Text = "Pauze"
        Me.btnPause.UseVisualStyleBackColor = True
        '
        'btnStop
        '
        Me.btnStop.Location = New System.Drawing.Point(184, 58)
        Me.btnStop.Name = "btnStop"
        Me.btnStop.Size = New System.Drawing.Size(80, 25)
        Me.btnStop.TabIndex = 5
        Me.btnStop.Text = "Stoppen"
        Me.btnStop.UseVisualStyleBackColor = True
        '
        'btnNext
        '
        Me.btnNext.Location = New System.Drawing.Point(270, 58)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(80, 25)
        Me.btnNext.TabIndex = 6
        Me.btnNext.Text = "Volgende"
        Me.btnNext.UseVisualStyleBackColor = True
        '
        'lstvHDATracks
        '
        Me.lstvHDATracks.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstvHDATracks.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clmTitel, Me.clmArtiest, Me.clmTijd, Me.clmStatus})
        Me.lstvHDATracks.FullRowSelect = True
        Me.lstvHDATracks.HideSelection = False
        Me.lstvHDATracks.Location = New System.Drawing.Point(12, 91)
        Me.lstvHDATracks.MultiSelect = False
        Me.lstvHDATracks.Name = "lstvHDATracks"
        Me.lstvHDATracks.Size = New System.Drawing.Size(496, 232)
        Me.lstvHDATracks.TabIndex = 7
        Me.lstvHDATracks.UseCompatibleStateImageBehavior = False
        Me.lstvHDATracks.View = System.Windows.Forms.View.Details
        '
        'clmTitel
        '
        Me.clmTitel.Text = "Titel"
        Me.clmTitel.Width = 190
        '
        'clmArtiest
        '
        Me.clmArtiest.Text = "Artiest"
        Me.clmArtiest.Width = 130
        '
        'clmTijd
        '
        Me.clmTijd.Text = "Tijd"
        Me.clmTijd.Width = 55
        '
        'clmStatus
        '
        Me.clmStatus.Text = "Status"
        Me.clmStatus.Width = 115
        '
        'lblStatus
        '
        Me.lblStatus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblStatus.AutoEllipsis = True
        Me.lblStatus.Location = New System.Drawing.Point(12, 328)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(496, 18)
        Me.lblStatus.TabIndex = 8
        '
        'tmrPlayback
        '
        Me.tmrPlayback.Interval = 100
        '
        'Frm_013
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(520, 352)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.lstvHDATracks)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnStop)
        Me.Controls.Add(Me.btnPause)
        Me.Controls.Add(Me.btnPlay)
        Me.Controls.Add(Me.lblTime)
        Me.Controls.Add(Me.pgbPosition)
        Me.Controls.Add(Me.lblNowPlaying)
        Me.MinimumSize = New System.Drawing.Size(400, 300)
        Me.Name = "Frm_013"
        Me.Text = "Harddiskaudio-speler"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents lblNowPlaying As Label
    Friend WithEvents pgbPosition As ProgressBar
    Friend WithEvents lblTime As Label
    Friend WithEvents btnPlay As Button
    Friend WithEvents btnPause As Button
    Friend WithEvents btnStop As Button
    Friend WithEvents btnNext As Button
    Friend WithEvents lstvHDATracks As ListView
    Friend WithEvents clmTitel As ColumnHeader
    Friend WithEvents clmArtiest As ColumnHeader
    Friend WithEvents clmTijd As ColumnHeader
    Friend WithEvents clmStatus As ColumnHeader
    Friend WithEvents lblStatus As Label
    Friend WithEvents tmrPlayback As Timer
End Class
