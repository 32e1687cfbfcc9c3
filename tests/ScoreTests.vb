''' <summary>
''' Covers the mouse score part of the form: entering a score from the grid's context menu, the
''' warnings raised when a field is left with a value at a licence limit, cumulative warnings that
''' depend on scores already loaded in the score grid, and loading, editing and deleting scores.
''' Enter sets a field and leaves it so its checks run, and LoadScores fills the score grid that the
''' cumulative checks read. Stored scores are read back through ScoreRow, where the cast returns the
''' motoric score as text such as "0.5".
''' </summary>
Public Class ScoreTests
    Inherits FormTest

    ' Mouse 102 weighs 30 g at first, then two days over every cumulative limit of licence L-1.
    Private Const Scores As String = BaseRows & "INSERT INTO mouseScore VALUES (1,102,'2026-03-01',30,0,0,0,''),(2,102,'2026-03-02',25,2.5,2,2,''),(3,102,'2026-03-03',25,2.5,2,2,'');
INSERT INTO mouse VALUES (110,'M10','E5','2026-01-05',NULL,'WT',1,3,1,NULL); INSERT INTO mouseScore VALUES (4,110,'2026-03-01',30,0,0,0,'');"
    Private Const ScoreRow As String = "SELECT mouseAutoID_id, date, weight, CAST(motoricScore AS TEXT), incontinence, behavior, notes FROM mouseScore WHERE id = "

    ''' <summary>
    ''' The dialogs it returns are answered with defaults, so they show what the field check raised
    ''' on leaving.
    ''' </summary>
    Private Shared Function Enter(field As TextBox, value As String) As List(Of String)
        field.Text = value
        Return Answer(Sub() Leave(field))
    End Function

    Private Shared Sub LoadScores(main As mouselistv1.mouseListForm, autoID As String)
        main.txtbLoadMouseScore.Text = autoID
        main.btnLoadMouseScores.PerformClick()
    End Sub

    <Fact>
    Public Sub J11_ScoreFromContextMenuIsStoredAndFieldsCleared()
        NewDb(Scores)
        Dim main = OpenMain()
        main.btnSearchMouse.PerformClick()
        ' Row 1 of the active mouse grid is 102, whose first score weighs 30 g, which the hint
        ' shows.
        ClickRow(main.gridDBMouseList, 1, MouseButtons.Right)
        main.NewMouseScoreToolStripMenuItem.PerformClick()
        Assert.Equal("102", main.txtbNewMouseScoreMouse.Text)
        Assert.Equal("Initial weight: 30", main.LblHintInitWeight.Text)
        main.dateOfMouseScore.Value = New Date(2026, 3, 4)
        main.txtbWeight.Text = "29"
        ' A comma decimal is accepted and stored as "0.5".
        main.txtbMotoricScore.Text = "0,5"
        main.txtbIncontinence.Text = "1"
        main.txtbBehavior.Text = "0"
        main.TxtBNotesMS.Text = "calm"
        Dim seen = Answer(Sub() main.btnNewMouseScore.PerformClick(), "Yes")
        ' Only the caption is compared, since the confirmation's message text is not fixed here.
        Assert.Equal("Please confirm", seen.Single().Split(":"c)(0))
        ' Four seeded scores precede it, so the new one has id 5.
        Assert.Equal({"102", "2026-03-04", "29", "0.5", "1", "0", "calm"}, Row(ScoreRow & "5"))
        Assert.Equal("", main.txtbNewMouseScoreMouse.Text & main.txtbWeight.Text & main.txtbMotoricScore.Text & main.TxtBNotesMS.Text & main.LblHintInitWeight.Text)
    End Sub

    <Fact>
    Public Sub J11_SingleTerminationCriteriaWarn()
        NewDb(Scores)
        Dim main = OpenMain()
        Enter(main.txtbNewMouseScoreMouse, "102")
        ' L-1 sets weight 20, motoric 3.5, incontinence 3 and behavior 3, and each value equal to
        ' its limit warns. For example, 24 g is 80% of the initial 30 g, a 20% loss.
        Assert.Equal({"Warning: Termination criteria due to weight loss (< 20% of initial weight) reached!"}, Enter(main.txtbWeight, "24"))
        Assert.Equal({"Warning: Termination criteria due to high motoric score (>3.5) reached!"}, Enter(main.txtbMotoricScore, "3.5"))
        Assert.Equal({"Warning: Termination criteria due to high incontinence score (>3) reached!"}, Enter(main.txtbIncontinence, "3"))
        Assert.Equal({"Warning: Termination criteria due to high behavior score (>3) reached!"}, Enter(main.txtbBehavior, "3"))
    End Sub

    <Fact>
    Public Sub J11_CumulativeTerminationCriteriaWarn()
        NewDb(Scores)
        Dim main = OpenMain()
        ' The cumulative check reads the score grid, so 102's three scores must be loaded first.
        LoadScores(main, "102")
        Enter(main.txtbNewMouseScoreMouse, "102")
        ' 25 g of 30 g is a loss of about 16.7%, above 15%, and the two loaded days at 25 g
        ' complete the two-day span.
        Assert.Equal({"Warning: Termination criteria due to cumulative weight loss (>15% for 2 day(s)) reached!"}, Enter(main.txtbWeight, "25"))
        main.txtbMotoricScore.Text = "2.5"
        main.txtbIncontinence.Text = "2"
        main.txtbBehavior.Text = "2"
        ' "OK" acknowledges the cumulative warning, and "No" declines the store, so 102 keeps its
        ' three scores.
        Dim seen = Answer(Sub() main.btnNewMouseScore.PerformClick(), "OK", "No")
        Dim nl = Environment.NewLine
        Assert.Equal("Warning: Cumulative termination criteria reached!" & nl & "Motoric score > 2" & nl & "Weight  < 15%" & nl & "Incontinence > 1" & nl & "Behavior > 1" & nl, seen(0))
        Assert.Equal("3", Scalar("SELECT count(*) FROM mouseScore WHERE mouseAutoID_id = 102"))
    End Sub

    <Fact>
    Public Sub J11_CumulativeCriteriaWithFewerGridRowsThanDaysDoNotWarn()
        ' The grid holds one score, over every limit of L-1, whose criteria span two days.
        NewDb(Scores & "INSERT INTO mouseScore VALUES (5,101,'2026-03-01',20,2.5,2,2,'');")
        Dim main = OpenMain()
        ' The grid is loaded with mouse 101's single score, although the values are entered for
        ' 102.
        LoadScores(main, "101")
        Enter(main.txtbNewMouseScoreMouse, "102")
        Assert.Empty(Enter(main.txtbWeight, "25"))
        Assert.Empty(Enter(main.txtbMotoricScore, "2.5"))
        Assert.Empty(Enter(main.txtbIncontinence, "2"))
        Assert.Empty(Enter(main.txtbBehavior, "2"))
    End Sub

    <Fact>
    Public Sub J11_WeightWithoutCumulativeWeightCriterionIsKeptAndNonNumberRefused()
        NewDb(Scores)
        ' Licence index 1 is expected to be L-2, which has no cumulative criteria, and mouse 110
        ' belongs to its subproject SP-C.
        Dim main = OpenMain(1)
        Enter(main.txtbNewMouseScoreMouse, "110")
        Assert.Empty(Enter(main.txtbWeight, "29"))
        Assert.Equal("29", main.txtbWeight.Text)
        Assert.Equal({"Error Message: Invalid Input! Numbers (also decimals) only."}, Enter(main.txtbWeight, "abc"))
        ' Text that is not a number is refused and removed from the field.
        Assert.Equal("", main.txtbWeight.Text)
    End Sub

    <Fact>
    Public Sub J11_MissingFieldShowsItsMessageAndStoresNothing()
        NewDb(Scores)
        Dim main = OpenMain()
        Enter(main.txtbNewMouseScoreMouse, "102")
        main.txtbMotoricScore.Text = "1"
        Assert.Equal({"Failed: Weight has Not been filled."}, Answer(Sub() main.btnNewMouseScore.PerformClick()))
        ' The four seeded scores remain, so the failed store added none.
        Assert.Equal("4", Scalar("SELECT count(*) FROM mouseScore"))
    End Sub

    <Fact>
    Public Sub J12_LoadMouseScoresByAutoIDOrAll()
        NewDb(Scores & "INSERT INTO mouseScore VALUES (5,101,'2026-02-01',22,0,0,0,'');")
        Dim main = OpenMain()
        LoadScores(main, "102")
        Assert.Equal({"2026-03-01", "2026-03-02", "2026-03-03"}, Column(main.gridDBMouseScores, "date"))
        LoadScores(main, "")
        ' Score 4 of mouse 110 belongs to the other licence and is expected absent. Score 5 of
        ' 101, dated 2026-02-01, comes first.
        Assert.Equal({"5", "1", "2", "3"}, Column(main.gridDBMouseScores, "id"))
        LoadScores(main, "104")
        Assert.Equal({"There is no such mouse or selected mouse had no mouse scores yet."}, Column(main.gridDBMouseScores, "Information"))
    End Sub

    <Fact>
    Public Sub J13_EditMouseScoreStoresThatScoreOnly()
        NewDb(Scores)
        Dim main = OpenMain()
        LoadScores(main, "102")
        ' Row 1 of 102's loaded scores is score 2.
        ClickRow(main.gridDBMouseScores, 1, MouseButtons.Right)
        main.EditMouseScore.PerformClick()
        Assert.Equal("25", main.txtbWeight.Text)
        Assert.Equal("2.5", main.txtbMotoricScore.Text)
        main.txtbWeight.Text = "26.5"
        main.txtbBehavior.Text = "1"
        main.TxtBNotesMS.Text = "better"
        Answer(Sub() main.btnEditMouseScore.PerformClick(), "Yes")
        Assert.Equal({"102", "2026-03-02", "26.5", "2.5", "2", "1", "better"}, Row(ScoreRow & "2"))
        ' Score 3 keeps its seeded values, so the edit wrote only the selected score.
        Assert.Equal({"102", "2026-03-03", "25", "2.5", "2", "2", ""}, Row(ScoreRow & "3"))
    End Sub

    <Fact>
    Public Sub J14_DeleteMouseScoreRemovesItAndReloads()
        NewDb(Scores)
        Dim main = OpenMain()
        LoadScores(main, "102")
        ClickRow(main.gridDBMouseScores, 2, MouseButtons.Right)
        Answer(Sub() main.DeleteMouseScore.PerformClick(), "Yes")
        Assert.Equal({"1", "2"}, Column(main.gridDBMouseScores, "id"))
        ' Score 4 of mouse 110 is untouched by deleting score 3.
        Assert.Equal("1,2,4", Scalar("SELECT group_concat(id) FROM mouseScore"))
    End Sub
End Class
