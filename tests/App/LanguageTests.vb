Imports System.Xml

''' <summary>The interface languages: their files and the language menu.</summary>
Public Class LanguageTests
    Implements IClassFixture(Of Closing)

    <Fact>
    Public Sub EveryLanguageFileHoldsEveryEnglishKey()
        ' The English file's element names are the reference key list that every other language
        ' file is checked against.
        Dim keys = Names(Path.Combine(Bin, "langs", "en.xml"))
        Dim files = Directory.GetFiles(Path.Combine(Bin, "langs"), "*.xml")
        ' Pins the number of shipped languages, so adding or removing a language file fails here
        ' until this count changes.
        Assert.Equal(15, files.Length)
        For Each f In files
            ' Only keys missing from a file fail: Except keeps the English keys the file lacks, so
            ' extra keys elsewhere pass.
            Assert.Empty(keys.Except(Names(f)))
            ' Each language needs its own template named after the file, e.g. de.xml needs
            ' simple-personalized-template-de.amsse.
            Assert.True(File.Exists(Path.Combine(Bin, "templates", "simple-personalized-template-" & Path.GetFileNameWithoutExtension(f) & ".amsse")), f)
        Next
    End Sub

    Private Shared Function Names(file As String) As List(Of String)
        Dim d As New XmlDocument
        d.Load(file)
        ' Only element children of LANG_TEXT count; comments and text nodes are skipped, and
        ' duplicate names stay in the list.
        Return (From e In d("LANG_TEXT").ChildNodes.OfType(Of XmlElement) Select e.Name).ToList
    End Function

    <Fact>
    Public Sub ChoosingALanguageRelabelsTheWindowAndListsItsTemplate()
        Reset()
        Ui(Sub()
               Dim m As Main = My.MyProject.Forms.Main
               m.Show()
               Try
                   Dim item = m.tsddbLang.DropDownItems.Cast(Of ToolStripItem).First(Function(i) i.Text = "Deutsch")
                   ' Raises the drop-down's item click through its protected method, as a mouse
                   ' click on the entry would.
                   GetType(ToolStripDropDownItem).GetMethod("OnDropDownItemClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
                       Invoke(m.tsddbLang, {New ToolStripItemClickedEventArgs(item)})
                   Assert.Equal("de", My.Settings.lang)
                   ' The loaded language must hold exactly the German file's element count,
                   ' showing it replaced the English one.
                   Assert.Equal(Names(Path.Combine(Bin, "langs", "de.xml")).Count, Declarer.xeL.ChildNodes.OfType(Of XmlElement).Count)
                   Assert.Equal(Declarer.xeL("add_be").GetAttribute("text"), m.tsbNew.Text)
                   Assert.NotEqual("New", m.tsbNew.Text)
                   Assert.True(CType(m.tsddbLang.DropDownItems.Cast(Of ToolStripItem).First(Function(i) i.Text = "Deutsch"), ToolStripMenuItem).Checked)
                   Assert.Contains("simple-personalized-template-de", From i As ListViewItem In m.tlvTemps.Items Select i.Text)
               Finally
                   ' Restores English even when an assertion fails, because the saved setting and
                   ' Declarer's loaded language are shared by every later test.
                   My.Settings.lang = "en"
                   My.Settings.Save()
                   Declarer.xdL.Load(Declarer.startPath & "\langs\en.xml")
                   Declarer.xeL = Declarer.xdL("LANG_TEXT")
               End Try
           End Sub)
    End Sub
End Class
