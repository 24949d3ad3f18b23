Imports System.ComponentModel
Imports System.Windows.Forms

Partial Class Frm_204
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Frm_204))
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(4, 64)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(49, 13)
        Me.Label18.TabIndex = 5
        Me.Label18.Text = "Kwaliteit:"
        Me.lblMediumTypeEnNummerLabel.AutoSize = True
        Me.lblMediumTypeEnNummerLabel.Location = New System.Drawing.Point(4, 43)
        Me.lblMediumTypeEnNummerLabel.Name = "lblMediumTypeEnNummerLabel"
        Me.lblMediumTypeEnNummerLabel.Size = New System.Drawing.Size(47, 13)
        Me.lblMediumTypeEnNummerLabel.TabIndex = 1
        Me.lblMediumTypeEnNummerLabel.Text = "Medium:"
        Me.btnAlbumBevestig.Location = New System.Drawing.Point(507, 500)
        Me.btnAlbumBevestig.Name = "btnAlbumBevestig"
        Me.btnAlbumBevestig.Size = New System.Drawing.Size(75, 23)
        Me.btnAlbumBevestig.TabIndex = 11
        Me.btnAlbumBevestig.Text = "Opslaan"
        Me.ToolTip1.SetToolTip(Me.btnAlbumBevestig, "Sla het album op in de database")
        Me.btnAlbumBevestig.UseVisualStyleBackColor = True
        Me.cbAlbumTaal.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cbAlbumTaal.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.CustomSource
        Me.cbAlbumTaal.FormattingEnabled = True
        Me.cbAlbumTaal.Location = New System.Drawing.Point(68, 186)
        Me.cbAlbumTaal.MaxLength = 100
        Me.cbAlbumTaal.Name = "cbAlbumTaal"
        Me.cbAlbumTaal.Size = New System.Drawing.Size(256, 21)
        Me.cbAlbumTaal.TabIndex = 7
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(8, 190)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(31, 13)
        Me.Label19.TabIndex = 30
        Me.Label19.Text = "Taal:"
        Me.txtAlbumBestelNummer.Location = New System.Drawing.Point(68, 162)
        Me.txtAlbumBestelNummer.MaxLength = 50
        Me.txtAlbumBestelNummer.Name = "txtAlbumBestelNummer"
        Me.txtAlbumBestelNummer.Size = New System.Drawing.Size(256, 20)
        Me.txtAlbumBestelNummer.TabIndex = 6
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(8, 166)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(51, 13)
        Me.Label8.TabIndex = 29
        Me.Label8.Text = "Bestelnr.:"
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(8, 142)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(58, 13)
        Me.Label9.TabIndex = 28
        Me.Label9.Text = "Uitvoering:"
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(8, 118)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(36, 13)
        Me.Label10.TabIndex = 27
        Me.Label10.Text = "Label:"
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(8, 95)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(39, 13)
        Me.Label11.TabIndex = 25
        Me.Label11.Text = "Genre:"
        Me.txtAlbumJaar.Location = New System.Drawing.Point(68, 67)
        Me.txtAlbumJaar.MaxLength = 4
        Me.txtAlbumJaar.Name = "txtAlbumJaar"
        Me.txtAlbumJaar.Size = New System.Drawing.Size(39, 20)
        Me.txtAlbumJaar.TabIndex = 2
        Me.txtAlbumJaar.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(8, 71)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(30, 13)
        Me.Label14.TabIndex = 22
        Me.Label14.Text = "Jaar:"
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(8, 47)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(30, 13)
        Me.Label15.TabIndex = 19
        Me.Label15.Text = "Titel:"
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(8, 24)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(39, 13)
        Me.Label16.TabIndex = 16
        Me.Label16.Text = "Artiest:"
        Me.btnNext.Location = New System.Drawing.Point(804, 564)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(75, 23)
        Me.btnNext.TabIndex = 3
        Me.btnNext.Text = "Volgende"
        Me.ToolTip1.SetToolTip(Me.btnNext, "Ga naar de volgende stap")
        Me.btnNext.UseVisualStyleBackColor = True
        Me.btnBack.Location = New System.Drawing.Point(724, 564)
        Me.btnBack.Name = "btnBack"
        Me.btnBack.Size = New System.Drawing.Size(75, 23)
        Me.btnBack.TabIndex = 3
        Me.btnBack.Text = "Vorige"
        Me.ToolTip1.SetToolTip(Me.btnBack, "Ga terug naar de vorige stap")
        Me.btnBack.UseVisualStyleBackColor = True
        Me.btnCancel.Location = New System.Drawing.Point(884, 564)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Annuleren"
        Me.ToolTip1.SetToolTip(Me.btnCancel, "Sluit dit formulier en maak alles ongedaan")
        Me.btnCancel.UseVisualStyleBackColor = True
        Me.cmsDiscSide.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiAddOneTrack, Me.tsmiAddMoreTracks})
        Me.cmsDiscSide.Name = "cmsDiscSide"
        Me.cmsDiscSide.Size = New System.Drawing.Size(208, 48)
        Me.tsmiAddOneTrack.Name = "tsmiAddOneTrack"
        Me.tsmiAddOneTrack.Size = New System.Drawing.Size(207, 22)
        Me.tsmiAddOneTrack.Text = "Voeg één track toe"
        Me.tsmiAddMoreTracks.Name = "tsmiAddMoreTracks"
        Me.tsmiAddMoreTracks.Size = New System.Drawing.Size(207, 22)
        Me.tsmiAddMoreTracks.Text = "Voeg meerdere tracks toe"
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        Me.OpenFileDialog1.Multiselect = True
        Me.cmsNewTrack.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiDeleteTrack})
        Me.cmsNewTrack.Name = "cmsNewTrack"
        Me.cmsNewTrack.Size = New System.Drawing.Size(152, 26)
        Me.tsmiDeleteTrack.Image = My.Resources.Resources.delete_16
        Me.tsmiDeleteTrack.Name = "tsmiDeleteTrack"
        Me.tsmiDeleteTrack.Size = New System.Drawing.Size(151, 22)
        Me.tsmiDeleteTrack.Text = "Verwijder track"
        Me.cmsImageCollection.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiImageCollectionSetAsMainImage, Me.ToolStripSeparator10, Me.tsmiImageCollectionAdd, Me.tsmiImageCollectionDelete, Me.ToolStripSeparator13, Me.tsmiImageCollectionShow})
        Me.cmsImageCollection.Name = "cmsImageCollection"
        Me.cmsImageCollection.Size = New System.Drawing.Size(215, 104)
        Me.tsmiImageCollectionSetAsMainImage.Image = My.Resources.Resources.afbeelding_hoofdafbeelding_16
        Me.tsmiImageCollectionSetAsMainImage.Name = "tsmiImageCollectionSetAsMainImage"
        Me.tsmiImageCollectionSetAsMainImage.Size = New System.Drawing.Size(214, 22)
        Me.tsmiImageCollectionSetAsMainImage.Text = "Stel als hoofdafbeelding in"
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(211, 6)
        Me.tsmiImageCollectionAdd.Image = My.Resources.Resources.afbeelding_openen_16
        Me.tsmiImageCollectionAdd.Name = "tsmiImageCollectionAdd"
        Me.tsmiImageCollectionAdd.Size = New System.Drawing.Size(214, 22)
        Me.tsmiImageCollectionAdd.Text = "Voeg afbeelding toe"
        Me.tsmiImageCollectionDelete.Image = My.Resources.Resources.afbeelding_verwijderen_16
        Me.tsmiImageCollectionDelete.Name = "tsmiImageCollectionDelete"
        Me.tsmiImageCollectionDelete.Size = New System.Drawing.Size(214, 22)
        Me.tsmiImageCollectionDelete.Text = "Verwijder afbeelding"
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(211, 6)
        Me.tsmiImageCollectionShow.Image = My.Resources.Resources.afbeelding_bekijken_16
        Me.tsmiImageCollectionShow.Name = "tsmiImageCollectionShow"
        Me.tsmiImageCollectionShow.Size = New System.Drawing.Size(214, 22)
        Me.tsmiImageCollectionShow.Text = "Bekijk afbeelding"
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1924, 1061)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnBack)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.pnlStep1)
        Me.Controls.Add(Me.pnlStep2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(988, 622)
        Me.Name = "Frm_204"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Wizard album toevoegen"
        Me.pnlStep1.ResumeLayout(false)
        Me.pnlStep1.PerformLayout
        Me.gbGetExternalData.ResumeLayout(false)
        Me.gbGetExternalData.PerformLayout
        Me.pnlGetExternalDataBNI.ResumeLayout(false)
        Me.pnlGetExternalDataBNI.PerformLayout
        CType(Me.dgvFNI_PhysicalMediumtype,System.ComponentModel.ISupportInitialize).EndInit
        Me.pnlGetExternalDataDiscogs.ResumeLayout(false)
        Me.pnlGetExternalDataDiscogs.PerformLayout
        Me.cmsExternalDataEditAlbumData.ResumeLayout(false)
        Me.cmsExternalDataEditTrackData.ResumeLayout(false)
        Me.Panel1.ResumeLayout(false)
        Me.Panel1.PerformLayout
        Me.pnlDiscogsSearchOptions.ResumeLayout(false)
        Me.pnlDiscogsSearchOptions.PerformLayout
        Me.gbAlbumOnlyOrAlbumWithTracks.ResumeLayout(false)
        Me.gbAlbumOnlyOrAlbumWithTracks.PerformLayout
        Me.gbSelectExpressMode.ResumeLayout(false)
        Me.gbSelectExpressMode.PerformLayout
        Me.gbDataSourceExternalOrManual.ResumeLayout(false)
        Me.gbDataSourceExternalOrManual.PerformLayout
        Me.gbSelectAudioFiles.ResumeLayout(false)
        Me.gbSelectAudioFiles.PerformLayout
        CType(Me.pbWarning,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.dgvFNI_HarddiskAudio,System.ComponentModel.ISupportInitialize).EndInit
        Me.gbInCollection.ResumeLayout(false)
        Me.gbInCollection.PerformLayout
        Me.gbTagsOrBNI.ResumeLayout(false)
        Me.gbTagsOrBNI.PerformLayout
        Me.gbSelectAlbum.ResumeLayout(false)
        Me.gbSelectAlbum.PerformLayout
        Me.gbSelectAlbumType.ResumeLayout(false)
        Me.gbSelectAlbumType.PerformLayout
        Me.pnlResultExpressMode.ResumeLayout(false)
        Me.cmsHDAAudioFiles.ResumeLayout(false)
        Me.pnlStep2.ResumeLayout(False)
        Me.gbTrackData.ResumeLayout(False)
        Me.gbTrackData.PerformLayout()
        Me.pnlCollectieGegevens.ResumeLayout(False)
        Me.GbTrackCollectie.ResumeLayout(False)
        Me.GbTrackCollectie.PerformLayout()
        Me.TabControlTrack.ResumeLayout(False)
        Me.tpgDetails.ResumeLayout(False)
        Me.tpgDetails.PerformLayout()
        Me.gbTrackWaardering.ResumeLayout(False)
        Me.gbEigenSchijf.ResumeLayout(False)
        Me.gbEigenSchijf.PerformLayout()
        Me.gbIntroEinde.ResumeLayout(False)
        Me.gbIntroEinde.PerformLayout()
        Me.gbFilm.ResumeLayout(False)
        Me.gbFilm.PerformLayout()
        Me.gbCover.ResumeLayout(False)
        Me.gbCover.PerformLayout()
        Me.tpgCredits.ResumeLayout(False)
        Me.pnlTrackCredits.ResumeLayout(False)
        Me.cmsTrackCredit.ResumeLayout(False)
        Me.tpgTrackinfo.ResumeLayout(False)
        Me.tpgTrackinfo.PerformLayout()
        Me.tsTractTextEditor.ResumeLayout(False)
        Me.tsTractTextEditor.PerformLayout()
        Me.cmsTrackTextEdit.ResumeLayout(False)
        Me.tpgAudioFragment.ResumeLayout(False)
        Me.pnlAudioFragment.ResumeLayout(False)
        Me.cmsAudioFragment.ResumeLayout(False)
        Me.tpgTrackTags.ResumeLayout(False)
        Me.tpgTrackTags.PerformLayout()
        Me.tpgTrackBestandsGegevens.ResumeLayout(False)
        Me.tpgTrackBestandsGegevens.PerformLayout()
        Me.gbAlbumData.ResumeLayout(false)
        Me.gbAlbumData.PerformLayout
        Me.TabControlAlbum.ResumeLayout(false)
        Me.tpgAlbumDetails.ResumeLayout(false)
        Me.tpgAlbumDetails.PerformLayout
        Me.gbAlbumWaardering.ResumeLayout(false)
        Me.gbAanschaf.ResumeLayout(false)
        Me.gbAanschaf.PerformLayout
        Me.gbAlbumFilm.ResumeLayout(false)
        Me.gbAlbumFilm.PerformLayout
        Me.tpgAlbumCredits.ResumeLayout(false)
        Me.pnlAlbumCredits.ResumeLayout(false)
        Me.cmsAlbumCredit.ResumeLayout(false)
        Me.tpgAlbumInfo.ResumeLayout(false)
        Me.tpgAlbumInfo.PerformLayout
        Me.tsAlbumTextEditor.ResumeLayout(false)
        Me.tsAlbumTextEditor.PerformLayout
        Me.cmsAlbumTextEdit.ResumeLayout(false)
        Me.tpgAlbumDiscogs.ResumeLayout(false)
        Me.pnlDiscogsUnknown.ResumeLayout(false)
        Me.pnlDiscogsUnknown.PerformLayout
        Me.pnlDiscogsInCollection.ResumeLayout(false)
        Me.gbDiscogsfolder.ResumeLayout(false)
        Me.gbDiscogsfolder.PerformLayout
        Me.gbDiscogsCollectionDelete.ResumeLayout(false)
        Me.gbDiscogsCollectionDelete.PerformLayout
        Me.pnlDiscogsWanted.ResumeLayout(false)
        Me.gbDiscogsWantedListDelete.ResumeLayout(false)
        Me.gbDiscogsWantedListDelete.PerformLayout
        Me.tpgAlbumHDA.ResumeLayout(false)
        Me.tpgAlbumHDA.PerformLayout
        Me.tpgImages.ResumeLayout(false)
        Me.gbAlbumCollectie.ResumeLayout(false)
        Me.gbAlbumCollectie.PerformLayout
        Me.cmsDiscSide.ResumeLayout(false)
        Me.cmsNewTrack.ResumeLayout(false)
        Me.cmsImageCollection.ResumeLayout(false)
        Me.ResumeLayout(false)

    End Sub


End Class
