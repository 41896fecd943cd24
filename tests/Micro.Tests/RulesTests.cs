/*
 * Checks the rule types directly by building them with fixed inputs: session timing and result
 * locking, deck dealing and exclusion, difficulty and damage numbers, and the built-in catalogue.
 */
using System;
using System.Linq;
using Xunit;

namespace Micro.Tests;

/// <summary>The timing, dealing and tuning rules the micro-game attack rests on.</summary>
public class RulesTests
{
    [Fact]
    public void SessionCountsDownInFixedStepsAndKeepsItsFirstResult()
    {
        var game = new GameSession(MicrogameKind.Taipei, 1, 4.5f, 1);
        // Each Step advances 0.02 s, so 100 steps use 2 s of the 4.5 s.
        for (int i = 0; i < 100; i++) game.Step();
        Assert.Equal(2.5f, game.Remaining, 3);
        game.Finish(true);
        // Only the first Finish counts: the later loss and the click leave Won true and the
        // resolution time at 2 s.
        game.Finish(false);
        game.Click(0);
        Assert.True(game.Won);
        Assert.Equal(2f, game.ResolvedElapsed, 3);
        game.Step();
        Assert.Equal(.02f, game.ResultAge, 3);
        var timedOut = new GameSession(MicrogameKind.Golf, 1, 4.5f, 1);
        while (!timedOut.GameResolved) timedOut.Step();
        Assert.False(timedOut.Won);
        // 4.5 s at 0.02 s a step is 225 ticks, and Remaining stops at 0 instead of going negative.
        Assert.Equal(225, timedOut.Tick);
        Assert.Equal(0, timedOut.Remaining);
    }

    [Fact]
    public void DeckDealsEveryActiveGameOncePerBagAndNeverTheSameTwiceInARow()
    {
        var deck = new MicrogameDeck(42);
        var active = Microgames.Active;
        var dealt = Enumerable.Range(0, active.Length * 6).Select(_ => deck.Next()).ToArray();
        for (int bag = 0; bag < 6; bag++)
            Assert.Equal(active.OrderBy(k => k), dealt.Skip(bag * active.Length).Take(active.Length).OrderBy(k => k));
        // The check runs over the whole sequence, so a bag boundary may not repeat a kind either.
        for (int i = 1; i < dealt.Length; i++) Assert.NotEqual(dealt[i - 1], dealt[i]);

        var excluding = new MicrogameDeck(42);
        Assert.DoesNotContain(MicrogameKind.Tetris, Enumerable.Range(0, 30).Select(_ => excluding.Next(MicrogameKind.Tetris)));
        var hidden = active.Skip(2).Select(k => (int)(byte)k).ToArray();
        // With all but the first two kinds hidden, NextHidden returns only those two; hiding all
        // but one kind throws.
        Assert.All(Enumerable.Range(0, 10).Select(_ => excluding.NextHidden(hidden)), k => Assert.Contains(k, active.Take(2)));
        Assert.Throws<ArgumentException>(() => excluding.NextHidden(active.Skip(1).Select(k => (int)(byte)k).ToArray()));

        // A game added after the deck was built is dealt from its next bag on.
        var added = (MicrogameKind)250;
        Microgames.AddAuthored(new[] { added });
        // Two bags plus one deal are enough to reach the added kind, and the finally restores
        // Active so it does not reach later tests.
        try { Assert.Contains(added, Enumerable.Range(0, active.Length * 2 + 1).Select(_ => deck.Next())); }
        finally { Microgames.Active = active; }
    }

    [Fact]
    public void DifficultyShortensPuzzlesAndSpeedsSurvivalByTierWithinBounds()
    {
        Assert.Equal(0, DifficultyRules.NamedTier(1));
        Assert.Equal(1, DifficultyRules.NamedTier(4));
        // Tiers clamp to 0 through 7, as 99 gives 7 and -5 gives 0.
        Assert.Equal(7, DifficultyRules.NamedTier(99));
        Assert.Equal(0, DifficultyRules.NamedTier(-5));
        Assert.Equal(9f, DifficultyRules.PuzzleSeconds(4.5f, 0, 0), 3);
        Assert.Equal(6.65f, DifficultyRules.PuzzleSeconds(4.5f, 1, 1), 3);
        Assert.Equal(3.8f, DifficultyRules.PuzzleSeconds(4.5f, 2, 9), 3);
        Assert.Equal(2f, DifficultyRules.PuzzleSeconds(1f, 2, 7), 3);
        Assert.Equal(1f, DifficultyRules.SurvivalSpeed(0, 0), 3);
        Assert.Equal(2.7f, DifficultyRules.SurvivalSpeed(2, 12), 3);
        Assert.Equal(0f, DifficultyRules.SkiProgress(.5f, 7, 1));
        Assert.Equal(.2f, DifficultyRules.SkiProgress(2.2f, 7, 1), 3);
    }

    [Fact]
    public void AttackKillsANormalEnemyTakesAFifthOfABossAndActsOnlyOnTheCurrentRound()
    {
        Assert.Equal(101f, MicroRules.Damage(100, false), 3);
        // A normal enemy with 100 health takes 101, one more than it has, while a boss with 1000
        // takes 200, a fifth.
        Assert.Equal(200f, MicroRules.Damage(1000, true), 3);
        Assert.True(MicroRules.Action(true, 3, 3));
        Assert.False(MicroRules.Action(true, 3, 2));
        // Action is true only when the flag is set and the two round numbers match.
        Assert.False(MicroRules.Action(false, 3, 3));
        Assert.True(MicroRules.Coordinate(-12.5f));
        Assert.False(MicroRules.Coordinate(float.NaN));
        // Coordinate accepts finite values, negative ones included, and rejects NaN and infinity.
        Assert.False(MicroRules.Coordinate(float.PositiveInfinity));
    }

    [Fact]
    public void FourteenBuiltInKindsOfWhichFiveTakeMovementKeys()
    {
        // Assert.Equal compares sequences in order, so the five kinds must also appear in this
        // order in Active.
        Assert.Equal(new[] { MicrogameKind.Tetris, MicrogameKind.SkiFree, MicrogameKind.Rodent, MicrogameKind.Chips, MicrogameKind.Pinball },
            Microgames.Active.Where(Microgames.UsesMovementKeys).Where(k => (byte)k < AuthoredCatalog.FirstKind));
        Assert.Equal(14, Microgames.Active.Count(k => (byte)k < AuthoredCatalog.FirstKind));
    }
}
