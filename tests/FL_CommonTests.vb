Imports System.IO
Imports Xunit

Public Class FL_CommonTests

    <Fact>
    Public Sub GetCalpacFolderPath_BuildsPathUnderApplicationData()
        Dim strLocal As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
        ' The expected path is the ApplicationData folder, then CalPac, then both arguments in the
        ' order given, joined by backslashes.
        Assert.Equal(strLocal & "\CalPac\pc01\v2", FL_Common.FL_Common.GetCalpacFolderPath("pc01", "v2"))
    End Sub

    <Fact>
    Public Sub PrevInstance_FalseWhileNoOtherCopyRuns()
        ' Expects False only while no other copy of this process is running.
        Assert.False(FL_Common.FL_Common.PrevInstance())
    End Sub

    <Fact>
    Public Sub ReadXMLFormat_ReadsTheSampleItemFile()
        ' items.xml must sit in the test output folder, because the path is built from the base
        ' directory.
        Dim rows = FL_Common.FL_Common.ReadXMLFormat(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "items.xml"))

        Assert.Equal(3, rows.Count)
        Assert.Equal("工種", rows(0).Category)
        Assert.Equal("道路改良工事", rows(0).PValue)
        Assert.Equal(1, rows(0).intMode3)
        ' The second row's intMode3 of 2 is paired with a Visible TbxDisp, and the third row
        ' expects Collapsed.
        Assert.Equal(2, rows(1).intMode3)
        Assert.Equal("Visible", rows(1).TbxDisp)
        Assert.Equal("Collapsed", rows(2).TbxDisp)
        Assert.Equal("アスファルト", rows(2).PValue)
    End Sub

    <Fact>
    Public Sub ReadXMLFormat_NoFileGivesNoRows()
        ' A missing file must give an empty collection instead of throwing.
        Assert.Empty(FL_Common.FL_Common.ReadXMLFormat(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "none.xml")))
    End Sub

End Class
