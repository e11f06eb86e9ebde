''' <summary>
''' Shows the running assembly's product version and file date when the form loads, and closes when
''' OK is clicked.
''' </summary>
Public Class AboutForm

#Region " AboutForm_Load イベントハンドラ "

    Private Sub AboutForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim fvi As System.Diagnostics.FileVersionInfo
        fvi = System.Diagnostics.FileVersionInfo.GetVersionInfo( _
          System.Reflection.Assembly.GetExecutingAssembly().Location)
        ' The build part is skipped, and the minor and private parts are padded to two digits, so
        ' product version 1.2.x.5 reads "Version 1.02.05" plus the file's last write date.
        lblVersion.Text = "Version " & fvi.ProductMajorPart.ToString() & "." & _
                                       fvi.ProductMinorPart.ToString("D2") & "." & _
                                       fvi.ProductPrivatePart.ToString("D2") & "  " &
                                       System.IO.File.GetLastWriteTime(fvi.FileName).ToShortDateString()

        ' Both edition labels sit at the same position, so exactly one should be visible.
        lblLinked.Visible = True
        ' The linked edition label is always the one shown.
        lblViewer.Visible = False
    End Sub

#End Region

#Region " btOK_Click イベントメソッド "

    Private Sub btOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btOK.Click
        Me.Close()
    End Sub

#End Region

End Class
