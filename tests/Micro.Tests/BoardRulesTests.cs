/*
 * Plays each built-in microgame through GameSession, which takes integer click codes and advances
 * one tick per Step, and checks GameResolved and Won after a winning line of codes and after a
 * losing one. The World helpers read the answer off whatever board a seed deals, such as the
 * Taipei pair or the Chips path. Minesweeper clues, the Tetris board and the Blackjack board are
 * also checked directly, without a session.
 */
using System;
using System.Linq;
using Xunit;

namespace Micro.Tests;

/// <summary>Each built-in game's win and loss through the codes GameSession takes.</summary>
public class BoardRulesTests
{
    /// <summary>
    /// Every session passes the same trailing 7 and 1, so sessions with equal kind and seed deal
    /// the same board. The losing halves depend on this when they reuse answers read from the
    /// winning session.
    /// </summary>
    static GameSession Session(MicrogameKind kind, int seed = 7) => new GameSession(kind, seed, 7, 1);
    static void Play(GameSession game, params int[] codes) { foreach (var code in codes) game.Click(code); }
    /// <summary>
    /// Used for idle cases, where nothing is clicked and the round has to resolve on its own.
    /// </summary>
    static void Run(GameSession game) { while (!game.GameResolved) game.Step(); }
    static void AssertResult(bool won, GameSession game) { Assert.True(game.GameResolved); Assert.Equal(won, game.Won); }

    [Fact]
    public void TaipeiMatchesItsOnlyPairAmongTheFreeTiles()
    {
        var won = Session(MicrogameKind.Taipei);
        var pair = World.TaipeiPair(won.Tiles);
        // Tiles 1 and 4 are clicked before the pair. The selection still ends up on pair[0], so
        // those clicks neither end the round nor keep the selection.
        Play(won, 1, 4, pair[0]);
        Assert.Equal(pair[0], won.Selected);
        Play(won, pair[1]);
        AssertResult(true, won);
        var lost = Session(MicrogameKind.Taipei);
        // The losing click is the first of the free indices 0, 2, 3 and 5 that lies outside the
        // pair, so it can't match pair[0].
        Play(lost, pair[0], new[] { 0, 2, 3, 5 }.First(i => !pair.Contains(i)));
        AssertResult(false, lost);
    }

    [Fact]
    public void TutsTombPairsTheTwoCardsThatMakeThirteen()
    {
        var won = Session(MicrogameKind.Tut);
        // Only the cards at indices 3, 4 and 5 are candidates, and the answer is the two whose
        // values sum to 13.
        var cards = World.Pair(won.Tomb.Cards, new[] { 3, 4, 5 }, (x, y) => x + y == 13);
        int a = cards[0], b = cards[1];
        // The three candidate indices sum to 12, so this is the index left over: a = 3 and b = 5
        // give a decoy of 4.
        int decoy = 12 - a - b;
        // Index 0 is clicked first and a is clicked three times before b, yet the round still ends
        // won.
        Play(won, 0, a, a, a, b);
        AssertResult(true, won);
        var lost = Session(MicrogameKind.Tut);
        Play(lost, a, decoy);
        AssertResult(false, lost);
    }

    [Fact]
    public void TetraVexTakesTheOneTileWhoseEdgesMatchItsNeighbours()
    {
        var game = Session(MicrogameKind.TetraVex);
        // Exactly one of the three choices may fit its neighbours, or Assert.Single fails.
        var fitting = Enumerable.Range(0, 3).Where(i => game.Vex.Fits(game.Vex.Choices[i])).ToArray();
        Assert.Single(fitting);
        // Code 3 lies outside the choices 0 to 2 and must not end the round.
        Play(game, 3, fitting[0]);
        AssertResult(true, game);
        var lost = Session(MicrogameKind.TetraVex);
        // This picks another choice by wrapping: a fitting choice of 2 gives 0, and 0 gives 1.
        Play(lost, (fitting[0] + 1) % 3);
        AssertResult(false, lost);
    }

    [Fact]
    public void PipeDreamAndMinesweeperTakeTheMissingPieceAndTheSafeCell()
    {
        var pipes = Session(MicrogameKind.PipeDream);
        // The click code is the index of the required piece in the shared PipeBoard.Pieces list.
        int piece = Array.IndexOf(PipeBoard.Pieces, pipes.Pipes.Required);
        Play(pipes, 6, piece);
        AssertResult(true, pipes);
        var wrongPipe = Session(MicrogameKind.PipeDream);
        // The next index, wrapping at the end of the list, is a wrong piece.
        Play(wrongPipe, (piece + 1) % PipeBoard.Pieces.Length);
        AssertResult(false, wrongPipe);

        var mines = Session(MicrogameKind.Minesweeper);
        // The 8 by 8 board is indexed x + y * 8. Five cells stay hidden, and exactly one of them
        // is free of mines.
        var hidden = Enumerable.Range(0, 64).Where(i => mines.Mines.Hidden[i]).ToArray();
        Assert.Equal(5, hidden.Length);
        int flagged = Array.IndexOf(mines.Mines.Flagged, true);
        Play(mines, flagged, hidden.Single(i => !mines.Mines.Mines[i]));
        AssertResult(true, mines);
        var mined = Session(MicrogameKind.Minesweeper);
        // The hidden indices come from the first session but the mines are read from this one, so
        // both sessions must deal the same cells.
        Play(mined, hidden.First(i => mined.Mines.Mines[i]));
        AssertResult(false, mined);
    }

    [Fact]
    public void MinesweeperCluesCountTheMinesAroundEachCell()
    {
        var board = new MineBoard(3);
        for (int x = 0; x < 8; x++)
            for (int y = 0; y < 8; y++)
            {
                // This counts mines among the up to eight neighbours that lie on the board: cell
                // (0, 0) has three such neighbours and (3, 0) has five.
                int around = 0;
                for (int dx = -1; dx <= 1; dx++)
                    for (int dy = -1; dy <= 1; dy++)
                        if ((dx != 0 || dy != 0) && x + dx is >= 0 and < 8 && y + dy is >= 0 and < 8 && board.Mines[x + dx + (y + dy) * 8]) around++;
                Assert.Equal(around, board.Clues[x + y * 8]);
            }
    }

    [Fact]
    public void GolfChainsThreeCardsOneRankApartAndLosesOnAGap()
    {
        var golf = Session(MicrogameKind.Golf);
        var board = golf.Golf;
        foreach (var step in new[] { 1, 2, 3 })
            Play(golf, Array.FindIndex(board.Cards, c => GolfBoard.Rank(c) == board.Start + step * board.Direction));
        AssertResult(true, golf);
        var lost = Session(MicrogameKind.Golf);
        // This picks the first card whose rank is not one away from Start, which breaks the chain.
        Play(lost, Array.FindIndex(lost.Golf.Cards, c => Math.Abs(GolfBoard.Rank(c) - lost.Golf.Start) != 1));
        AssertResult(false, lost);
    }

    [Theory]
    [InlineData(1)]
    [InlineData(2)]
    public void BlackjackHitsWhenTheDrawMakesTwentyOneAndStandsWhenItBusts(int seed)
    {
        var board = new BlackjackBoard(seed);
        // Ranks above 10 count as 10: a Player total of 14 with a next rank of 12 makes 24.
        int drawn = board.Player + Math.Min(10, GolfBoard.Rank(board.Next));
        // Code 0 hits and code 1 stands, so a total of 24 picks standing.
        int right = drawn <= 21 ? 0 : 1;
        // On the same board the right choice returns 1, the other choice -1 and code 2 returns 0.
        Assert.Equal(1, board.Click(right));
        Assert.Equal(-1, board.Click(1 - right));
        Assert.Equal(0, board.Click(2));
        Assert.Equal(GolfBoard.Rank(board.DealerCards[1]) + 10, board.Dealer);
    }

    [Fact]
    public void StartMenuAndPaintNeedTheirToolBeforeTheChoice()
    {
        var menu = Session(MicrogameKind.StartMenu);
        // Clicking the slot before tool code 0 leaves the round open, and clicking it again after
        // 0 wins.
        Play(menu, menu.StartMenu.Target + 1, 0, menu.StartMenu.Target + 1);
        AssertResult(true, menu);
        var wrongSlot = Session(MicrogameKind.StartMenu);
        // This picks another slot, wrapping past the last: with 5 slots and Target 4, the slot is
        // 1 instead of 5.
        Play(wrongSlot, 0, (wrongSlot.StartMenu.Target + 1) % StartMenuBoard.Slots + 1);
        AssertResult(false, wrongSlot);

        var paint = Session(MicrogameKind.Paint);
        // Colours use codes 10 to 15. This sequence, containing the target colour, still leaves
        // the round open until 0 then 2 follow.
        Play(paint, 2, 10 + paint.Paint.Target, 2, 0, 1, 2);
        Assert.False(paint.GameResolved);
        Play(paint, 0, 2);
        AssertResult(true, paint);
        var wrongColor = Session(MicrogameKind.Paint);
        // The colour one past Target, wrapping within the six, is wrong and loses once 2 is
        // clicked.
        Play(wrongColor, 0, 10 + (wrongColor.Paint.Target + 1) % 6, 2);
        AssertResult(false, wrongColor);
    }

    [Fact]
    public void ChipsWalksOverTheKeyThroughTheDoorToTheExitAndLosesOnlyOnTime()
    {
        // A probe board with the same seed confirms that the path picks up the key and opens the
        // door.
        var path = World.ChipsPath(5);
        var probe = new ChipsBoard(5);
        foreach (var m in path) probe.Move(m);
        Assert.True(probe.HasKey && probe.DoorOpen);
        var game = Session(MicrogameKind.Chips, 5);
        // Codes 9 and -1 come first and must not end the round.
        Play(game, 9, -1);
        Play(game, path);
        AssertResult(true, game);
        var idle = Session(MicrogameKind.Chips, 5);
        Run(idle);
        AssertResult(false, idle);
        Assert.Equal(350, idle.Tick);
    }

    [Fact]
    public void RodentTrapsTheCatWithTheBoxAlongItsSolution()
    {
        var game = Session(MicrogameKind.Rodent);
        var solution = game.Rodent.Solution;
        // The solution is 1 to 10 moves long, and every move but the last leaves the round open.
        Assert.InRange(solution.Length, 1, 10);
        Play(game, solution.Take(solution.Length - 1).ToArray());
        Assert.False(game.GameResolved);
        Play(game, solution[^1]);
        AssertResult(true, game);
        var idle = Session(MicrogameKind.Rodent);
        Run(idle);
        AssertResult(false, idle);
    }

    [Fact]
    public void TetrisClearsARowWhenThePieceIsTurnedAndDroppedIntoItsGap()
    {
        var game = Session(MicrogameKind.Tetris, 11);
        var blocks = game.Blocks;
        // Code 3 turns the piece once; codes 0 and 1 move it one column left and right.
        for (int turn = 0; turn < blocks.SolutionRotation; turn++) Play(game, 3);
        while (game.Falling.Column > blocks.SolutionColumn) Play(game, 0);
        while (game.Falling.Column < blocks.SolutionColumn) Play(game, 1);
        // Two presses of 4 bring the piece to row 2, and 5 then drops it.
        Play(game, 4, 4);
        Assert.Equal(2, game.Falling.Row);
        Play(game, 5);
        AssertResult(true, game);

        var wrong = Session(MicrogameKind.Tetris, 11);
        // Ten moves send the piece to the side farther from the gap: right when SolutionColumn is
        // below 5, otherwise left.
        int away = blocks.SolutionColumn < 5 ? 9 : 0;
        for (int i = 0; i < 10; i++) Play(wrong, away == 9 ? 1 : 0);
        Play(wrong, 5);
        AssertResult(false, wrong);
    }

    [Fact]
    public void TetrisPieceHoldsForItsFirstSecondsThenFallsAndLandsOnItsOwn()
    {
        var falling = new FallingBlock();
        var board = new BlockBoard(11);
        // A 1.2-second step leaves the piece at row 0 and returns 0; another 0.6 seconds bring it
        // to row 2.
        Assert.Equal(0, falling.Step(board, 1.2f));
        Assert.Equal(0, falling.Row);
        falling.Step(board, .6f);
        Assert.Equal(2, falling.Row);
        // Rotating by -1 from 0 wraps to 3.
        Assert.True(falling.Move(board, 0, -1));
        Assert.Equal(3, falling.Rotation);
        // Drop takes rotation * 10 + column, so rotation 2 at column 3 is 23. Codes 40 and -1
        // return 0, the solution returns 1, and the wrong column (3 + 5) % 7 = 1, as 21, returns
        // -1.
        Assert.Equal(0, board.Drop(40));
        Assert.Equal(0, board.Drop(-1));
        Assert.Equal(-1, board.Drop(board.SolutionRotation * 10 + (board.SolutionColumn + 5) % 7));
        Assert.Equal(1, board.Drop(board.SolutionRotation * 10 + board.SolutionColumn));
    }

    [Fact]
    public void SkiFreeDodgesEachGateAndCrashesIntoABlockedLane()
    {
        var game = Session(MicrogameKind.SkiFree);
        while (!game.GameResolved)
        {
            int gate = game.Ski.Passed;
            // Whenever the lane matches the next gate's blocked lane, the skier leaves it: lane 0
            // presses 1, and any other lane presses 0.
            if (gate < game.Ski.Blocked.Length && game.Ski.Lane == game.Ski.Blocked[gate]) Play(game, game.Ski.Lane == 0 ? 1 : 0);
            game.Step();
        }
        AssertResult(true, game);
        var crash = Session(MicrogameKind.SkiFree);
        // This steers into the first gate's blocked lane; the crash leaves Passed at 1.
        Play(crash, crash.Ski.Blocked[0] == 0 ? 0 : 1);
        Run(crash);
        AssertResult(false, crash);
        Assert.Equal(1, crash.Ski.Passed);
    }

    [Fact]
    public void PinballScoresOnlyWithTheReachedFlipperInsideTheContactWindow()
    {
        var game = Session(MicrogameKind.Pinball);
        var pinball = game.Pinball;
        // Contact comes 4.3 s after the launch, at tick 215; the window is 0.3 s either side.
        while (game.Tick < 200) game.Step();
        // For a needed mask of 1 this presses 2, the other flipper, and the round stays open.
        Play(game, 3 - pinball.NeededMask);
        while (game.Tick < 212) game.Step();
        Play(game, pinball.NeededMask);
        Assert.False(game.GameResolved);
        Run(game);
        AssertResult(true, game);
        Assert.InRange(game.Tick, 215, 216);

        var missed = Session(MicrogameKind.Pinball);
        while (missed.Tick < 200) missed.Step();
        // A press of the needed flipper at tick 200 does not count. The round is lost 15 ticks
        // after contact, at tick 230 or 231.
        Play(missed, missed.Pinball.NeededMask);
        Run(missed);
        AssertResult(false, missed);
        Assert.InRange(missed.Tick, 230, 231);
    }
}
