''' <summary>Job 1: start, title screen with its opening sound, then the login screen.</summary>
<TestFixture>
Public Class StartTest
    Inherits ProgramTest

    <Test>
    Public Sub TitleScreenGivesWayToLoginWithBothDatabasesOpen()
        ' The opening sound must be loaded and then played straight away on its buffer.
        Assert.That(IO.File.ReadAllText(SoundLog), Does.Contain("LoadWave " & CInt(SoundBuffer.Bgm1) & " ./kiTR/7BGM/1opening.wav 0" & vbLf & "Play " & CInt(SoundBuffer.Bgm1) & " 0 0"))
        Dim login As cntLogin = DirectCast(Contents, cntLogin)
        ' Find searches nested controls, so all four name buttons count wherever they sit.
        Assert.That(Enumerable.Range(1, 4).Select(Function(n) login.Controls.Find("btnName" & n, True).Length).Sum(), [Is].EqualTo(4))
        Assert.That(gKitrDB.GetIdiomQuestionNum(-1), [Is].EqualTo(301))
        ' The learner database reports the system version the program writes.
        Assert.That(gUserDB.GetSystem().version, [Is].EqualTo(65536))
        Assert.That(TypeOf hPopupFrm Is frmUser, "an empty learner list opens the learner form")
    End Sub

    <Test>
    Public Sub NewLearnerIsLoggedInToTheCourseMenu()
        CreateLearnerAndLogin("Hanako")
        ' A new learner logs in straight to the course menu under the given name.
        Assert.That(TypeOf Contents Is cntMenu)
        Assert.That(gUserDB.GetUser().name, [Is].EqualTo("Hanako"))
    End Sub
End Class
