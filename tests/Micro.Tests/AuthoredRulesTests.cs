/*
 * Checks the rules of authored games without the engine loop. Problem must refuse files that
 * cannot be played and name the reason. AuthoredRound gives 0 while undecided, 1 on a win and -1
 * on a loss, in click, move and survive modes. Position moves an element by its motion and bounces
 * it off the edges.
 */
using UnityEngine;
using Xunit;

namespace Micro.Tests;

public class AuthoredRulesTests
{
    static AuthoredGame Game(string mode, params AuthorElement[] elements) => new AuthoredGame { title = "T", command = "C", mode = mode, elements = elements };
    /// <summary>
    /// Each element is 40 by 40 at (x, y) and moves horizontally by vx.
    /// </summary>
    static AuthorElement E(string kind, float x, float y, float vx = 0) => new AuthorElement { kind = kind, x = x, y = y, w = 40, h = 40, vx = vx };

    /// <summary>
    /// Each case must be refused with a message containing its word. The cases are an unknown mode
    /// "fly", move mode with no player, zero seconds, and elements with no target.
    /// </summary>
    [Theory]
    [InlineData("{ \"title\": \"T\", \"command\": \"C\", \"mode\": \"fly\", \"elements\": [ { \"kind\": \"target\" } ] }", "mode")]
    [InlineData("{ \"title\": \"T\", \"command\": \"C\", \"mode\": \"move\", \"elements\": [ { \"kind\": \"target\" } ] }", "one player")]
    [InlineData("{ \"title\": \"T\", \"command\": \"C\", \"seconds\": 0, \"elements\": [ { \"kind\": \"target\" } ] }", "seconds")]
    [InlineData("{ \"title\": \"T\", \"command\": \"C\", \"elements\": [ { \"kind\": \"box\" } ] }", "needs a target")]
    public void FilesThatCannotBePlayedAreRefused(string json, string reason) =>
        Assert.Contains(reason, AuthoredContent.Problem(JsonUtility.FromJson<AuthoredGame>(json)));

    [Fact]
    public void ClickModeWinsWhenEveryTargetIsDoneAndLosesOnAHazard()
    {
        var round = new AuthoredRound(Game("click", E("target", 0, 0), E("target", 100, 0), E("hazard", 200, 0)));
        // Clicking target 0 a second time still leaves the round undecided; only clicking the
        // other target wins it.
        Assert.Equal(0, round.Click(0));
        Assert.Equal(0, round.Click(0));
        Assert.Equal(1, round.Click(1));
        // Mask 3 is binary 11, one set bit each for elements 0 and 1.
        Assert.Equal(3UL, round.Mask);
        // A fresh round over the same game loses at once when the hazard at index 2 is clicked.
        Assert.Equal(-1, new AuthoredRound(round.Game).Click(2));
    }

    [Fact]
    public void MoveModeWinsOnReachingTheTargetAndSurviveLosesOnTouchingAHazard()
    {
        var move = new AuthoredRound(Game("move", E("player", 0, 0), E("target", 60, 0)));
        int result = 0;
        for (int i = 0; i < 50 && result == 0; i++) result = move.Step(.02f, 1, 5, 1, 0);
        Assert.Equal(1, result);
        var survive = new AuthoredRound(Game("survive", E("player", 0, 0), E("hazard", 0, 100)));
        Assert.Equal(0, survive.Step(.02f, 1, 5, 1, 0));
        result = 0;
        for (int i = 0; i < 50 && result == 0; i++) result = survive.Step(.02f, 1, 5, 0, 1);
        Assert.Equal(-1, result);
        // A survive round with no hazard must end as won within six session steps.
        var session = new GameSession(MicrogameKind.Taipei, 1, .1f, 1) { CustomRound = new AuthoredRound(Game("survive", E("player", 0, 0))) };
        for (int i = 0; i < 6; i++) session.Step();
        Assert.True(session.GameResolved && session.Won);
    }

    [Fact]
    public void PositionMovesByMotionTimesSpeedAndBouncesOffTheEdges()
    {
        var round = new AuthoredRound(Game("click", E("target", 100, 50, vx: 100)));
        // x grows by vx times the last two arguments: 100 + 100 × 1 × 2 = 300, and y stays at 50.
        Assert.Equal((300f, 50f), round.Position(0, 1, 2));
        // 100 + 800 = 900 is past the right edge at 760 by 140, so it bounces back to 620.
        Assert.Equal((620f, 50f), round.Position(0, 8, 1));
    }
}
