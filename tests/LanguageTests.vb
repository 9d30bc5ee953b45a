Imports System.IO
Imports Xunit

''' <summary>
''' Clicks each language menu item and checks the menu texts reload, the item is checked, and its
''' name is written into the settings file. A separate test checks the choice is loaded again after
''' a restart.
''' </summary>
Public Class LanguageTests

    <Fact>
    Public Sub EachLanguageMenuReloadsTextsAndIsRemembered()
        Dim Main = UiThread.StartMain(Nothing)
        UiThread.Run(Sub()
                         ' Each tuple holds the menu item, the name written as Language=, and the
                         ' expected File and Send menu texts.
                         Dim Choices = {
                             Tuple.Create(Main.LTOOLS2, "Simplified Chinese", "文件(&F)", "发送"),
                             Tuple.Create(Main.LTOOLS3, "Traditional Chinese", "檔案(&F)", "傳送"),
                             Tuple.Create(Main.LTOOLS4, "Korean", "파일(&F)", "전송"),
                             Tuple.Create(Main.LTOOLS1, "English", "&File", "Send")}
                         For Each Choice In Choices
                             Assert.True(Choice.Item1.Available)
                             Choice.Item1.PerformClick()
                             Assert.True(Choice.Item1.Checked)
                             Assert.Equal(Choice.Item3, Main.FileTool.Text)
                             Assert.Equal(Choice.Item4, Main.SendLEDTool.Text)
                             Assert.Contains("Language=" & Choice.Item2, File.ReadAllText(newstm32.Module1.SySpath))
                         Next
                     End Sub)
    End Sub

    <Fact>
    Public Sub ChosenLanguageSurvivesRestart()
        Dim Main = UiThread.StartMain(Nothing)
        UiThread.Run(Sub() Main.LTOOLS4.PerformClick())
        ' RestartMain returns a new main window, which reads the language the click wrote into the
        ' settings file.
        Main = UiThread.RestartMain()
        UiThread.Run(Sub()
                         Assert.True(Main.LTOOLS4.Checked)
                         Assert.Equal("파일(&F)", Main.FileTool.Text)
                     End Sub)
    End Sub
End Class
