<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class StartTests

    <Fact>
    Public Sub StartShowsLetterPage()
        Using frm As New Form1
            frm.Show()
            Assert.Equal("Obvodor Photo Album 1.0.", frm.Text)
            Assert.Equal(New Size(800, 1050), frm.PictureBox1.Size)
            Assert.Equal("Page Size: Letter", frm.ToolStripStatusLabelPageSize.Text)
        End Using
    End Sub
End Class
