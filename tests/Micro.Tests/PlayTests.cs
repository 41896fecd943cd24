/*
 * Plays every built-in micro-game once to a win and once to a loss, sending clicks and keys
 * through the World script and then reading the GameSession's result. Start swaps a fresh session
 * into the controller in the Playing phase. Play reads that session's state to choose the winning
 * input, or a deliberately wrong one, sends it, and polls until the round resolves. Click waits
 * 0.06 s of frames and Key waits 0.14 s, so each input is handled before the next one is chosen.
 */
using System;
using System.Linq;
using UnityEngine;
using Xunit;

namespace Micro.Tests;

/// <summary>
/// Each built-in game won and lost through what a person does: keys through MicroView.Tick and
/// clicks on the hit boxes MicroView.Draw lays out, at the 960 by 540 overlay's coordinates.
/// </summary>
public class PlayTests
{
    static MicroController controller => Program.player.GetComponent<MicroController>();
    static GameSession game => controller.Game;

    static void Click(float x, float y) { World.Do($"click {x} {y}"); World.Frames(.06f); }
    static void Key(string key) { World.Do("key " + key); World.Frames(.14f); }
    /// <summary>
    /// Polls in 0.02 s frames at most 2000 times, about 40 s of game time, and returns quietly if
    /// the condition never holds; the callers' asserts catch that case.
    /// </summary>
    static void Until(Func<bool> done) { for (int i = 0; i < 2000 && !done(); i++) World.Frames(.02f); }

    // Starts a round of a kind as the controller does once the deck deals it.
    static void Start(MicrogameKind kind, float seconds)
    {
        World.Frames(2);
        controller.Game = new GameSession(kind, 17, seconds, 1);
        controller.Phase = MicroPhase.Playing;
        World.Frames(.02f);
    }

    // The inputs that win (or, with win false, lose) each kind's round.
    static void Play(MicrogameKind kind, bool win)
    {
        switch (kind)
        {
            case MicrogameKind.Taipei:
                var pair = World.TaipeiPair(game.Tiles);
                // A loss clicks pair[0] and then the first of tiles 0, 2, 3 and 5 outside the
                // pair; tile i sits at x = 317 + 64i, so tile 5 is at 637.
                foreach (var i in win ? pair : new[] { pair[0], new[] { 0, 2, 3, 5 }.First(i => !pair.Contains(i)) }) Click(317 + i * 64, 410);
                break;
            case MicrogameKind.Tut:
                var cards = World.Pair(game.Tomb.Cards, new[] { 3, 4, 5 }, (a, b) => a + b == 13);
                // Indices 3, 4 and 5 sum to 12, so 12 - cards[0] - cards[1] is the third card: the
                // pair 3 and 5 loses by clicking 3 and then 4, at x 334 and 478.
                foreach (var i in win ? cards : new[] { cards[0], 12 - cards[0] - cards[1] }) Click(334 + (i - 3) * 144, 396);
                break;
            case MicrogameKind.TetraVex:
                int fits = Enumerable.Range(0, 3).First(i => game.Vex.Fits(game.Vex.Choices[i]));
                Click(538 + (win ? fits : (fits + 1) % 3) * 68, 214);
                break;
            case MicrogameKind.PipeDream:
                int piece = Array.IndexOf(PipeBoard.Pieces, game.Pipes.Required);
                if (!win) piece = (piece + 1) % 6;
                // The six pieces sit two to a row, 96 apart across and 67 down, so piece 3 is
                // column 1, row 1, clicked at (669, 284).
                Click(573 + piece % 2 * 96, 217 + piece / 2 * 67);
                break;
            case MicrogameKind.Minesweeper:
                // Mines[i] != win picks a hidden safe cell for a win and a hidden mine for a loss;
                // cell 19 is column 3, row 2, clicked at (465, 281).
                int cell = Enumerable.Range(0, 64).First(i => game.Mines.Hidden[i] && game.Mines.Mines[i] != win);
                Click(375 + cell % 8 * 30, 221 + cell / 8 * 30);
                break;
            case MicrogameKind.Golf:
                var golf = game.Golf;
                // A win clicks the cards one, two and three ranks from Start in Direction, in that
                // order; a loss clicks only the first card not one rank from Start.
                var columns = win ? new[] { 1, 2, 3 }.Select(step => Array.FindIndex(golf.Cards, c => GolfBoard.Rank(c) == golf.Start + step * golf.Direction))
                    : new[] { Array.FindIndex(golf.Cards, c => Math.Abs(GolfBoard.Rank(c) - golf.Start) != 1) };
                foreach (var card in columns.ToArray()) Click(231 + card * 79, 322);
                break;
            case MicrogameKind.Blackjack:
                // The next card counts at most 10. X 375 is clicked when the hit's safety matches
                // the wanted result, and 570 otherwise.
                bool hit = game.Blackjack.Player + Math.Min(10, GolfBoard.Rank(game.Blackjack.Next)) <= 21;
                Click(hit == win ? 375 : 570, 423);
                break;
            case MicrogameKind.StartMenu:
                float scaleY = StartMenuLayout.ScaleY(336), top = StartMenuLayout.Top(132, 336);
                int slot = win ? game.StartMenu.Target : (game.StartMenu.Target + 1) % 6;
                Click(170, 462);
                Click(176.7f + 54, top + (StartMenuLayout.SlotY(slot) + 17.5f) * scaleY);
                break;
            case MicrogameKind.Paint:
                int color = win ? game.Paint.Target : (game.Paint.Target + 1) % 6;
                // Each y is an offset scaled by .78 below a top of 132, so the colour row is at
                // 132 + 379 × .78 + 5.8 ≈ 433.4, with swatches 15 apart from x 248.
                Click(217.5f, 132 + 59 * .78f + 9);
                Click(248 + color * 15, 132 + 379 * .78f + 5.8f);
                Click(503, 132 + 40 * .78f + 118);
                break;
            case MicrogameKind.Pinball:
                // The ball reaches the flippers 4.3 s after the launch.
                Until(() => game.Tick >= 212);
                if (win) World.Do(game.Pinball.NeededMask == 1 ? "key A" : "key D");
                break;
            case MicrogameKind.SkiFree:
                var ski = game.Ski;
                if (!win) World.Do(ski.Blocked[0] == 0 ? "key A" : "key D");
                else Until(() =>
                {
                    // Passed indexes the next obstacle, so the bounds check stops the lookup once
                    // all are behind; a blocked lane is left with D from lane 0 and A otherwise.
                    if (ski.Passed < ski.Blocked.Length && ski.Lane == ski.Blocked[ski.Passed]) World.Do(ski.Lane == 0 ? "key D" : "key A");
                    return game.GameResolved;
                });
                break;
            case MicrogameKind.Tetris:
                var blocks = game.Blocks;
                for (int turn = 0; turn < blocks.SolutionRotation; turn++) Key("E");
                // A loss drops the piece in (SolutionColumn + 5) % 7, so solution column 3 becomes
                // column 1; W is sent only after the piece has reached that column.
                int column = win ? blocks.SolutionColumn : (blocks.SolutionColumn + 5) % 7;
                while (game.Falling.Column != column) Key(game.Falling.Column > column ? "A" : "D");
                Key("W");
                break;
            case MicrogameKind.Rodent:
                // Move values 0 to 3 index "WDSA"; a loss sends nothing and waits for the round's
                // time to run out.
                if (win) foreach (var move in game.Rodent.Solution) Key("WDSA"[move].ToString());
                break;
            case MicrogameKind.Chips:
                if (win) foreach (var move in World.ChipsPath(game.GameSeed)) Key("WDSA"[move].ToString());
                break;
        }
        Until(() => game.GameResolved);
    }

    [Fact]
    public void EveryBuiltInGameIsWonAndLostThroughItsKeysOrClicks()
    {
        World.Ensure();
        World.Do("as player");
        foreach (var kind in Microgames.Active.Where(k => (byte)k < AuthoredCatalog.FirstKind))
            foreach (var win in new[] { true, false })
            {
                // Losing rounds get 6 s, so kinds that lose by doing nothing time out quickly;
                // winning rounds get 30 s to finish their inputs.
                Start(kind, win ? 30 : 6);
                Play(kind, win);
                Assert.True(game.GameResolved, $"{kind} unresolved");
                Assert.True(game.Won == win, $"{kind} {(win ? "not won" : "not lost")}");
            }
        World.Frames(2);
        Assert.Equal(MicroPhase.None, controller.Phase);
    }
}
