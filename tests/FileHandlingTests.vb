Imports System.IO
Imports Xunit

Public Class FileHandlingTests
    Implements IDisposable

    Private ReadOnly folder As String = Directory.CreateTempSubdirectory("quest").FullName

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(folder, True)
    End Sub

    <Fact>
    Public Sub SavedEncryptedFileOpensWithEveryPartEqual()
        Dim path As String = IO.Path.Combine(folder, "full.qa")
        Dim saved As QuestAssessment = TestAssessment.Build()

        XMLFileHandling.serializeObject(saved, path, True)
        Dim bytes As Byte() = File.ReadAllBytes(path)
        Assert.Equal(0, bytes.Length Mod 8)
        Assert.DoesNotContain("QuestAssessment", Text.Encoding.UTF8.GetString(bytes))

        Dim opened = XMLFileHandling.deserializeObject(New QuestAssessment(), path, True)
        Assert.IsType(Of QuestAssessment)(opened)
        TestAssessment.AssertSameGraph(saved, opened, "QuestAssessment")
    End Sub

    <Fact>
    Public Sub SavedPlainFileIsUtf8XmlThatOpensAgain()
        Dim path As String = IO.Path.Combine(folder, "plain.xml")
        Dim saved As QuestAssessment = TestAssessment.Build()

        XMLFileHandling.serializeObject(saved, path, False)
        Dim document As XDocument = XDocument.Load(path)
        Assert.Equal("QuestAssessment", document.Root.Name.LocalName)
        Assert.Equal("utf-8", document.Declaration.Encoding)

        Dim opened = XMLFileHandling.deserializeObject(New QuestAssessment(), path, False)
        TestAssessment.AssertSameGraph(saved, opened, "QuestAssessment")
        Assert.Null(XMLFileHandling.deserializeObject(New QuestAssessment(), path, True))
    End Sub

End Class
