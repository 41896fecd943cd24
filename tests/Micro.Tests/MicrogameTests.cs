using System.Linq;
using RoR2;
using UnityEngine;
using Xunit;

namespace Micro.Tests;

public class MicrogameTests
{
    static MicroController controller => Program.player.GetComponent<MicroController>();

    // Challenges the aimed enemy until the deck deals Taipei; other games are closed with Escape.
    // Taipei comes once in each bag of 15 games and earlier tests may have dealt it from this bag,
    // so the next bag is dealt too. A challenge refused while the special recharges leaves the last
    // round's game in place, so the phase is checked as well.
    static void ChallengeUntilTaipei(string enemy)
    {
        World.Do("aim " + enemy);
        World.Do("variant attack");
        for (int round = 0; round < 30; round++)
        {
            World.Do("skill special");
            World.Frames(1.2f);
            if (controller.Phase == MicroPhase.Playing && controller.Game.Kind == MicrogameKind.Taipei) return;
            World.Do("key Escape");
            World.Frames(31);
        }
    }

    [Fact]
    public void WinningTaipeiByClickingThePairKillsTheAimedEnemyAndPlaysSuccess()
    {
        World.Ensure();
        World.Do("enemy taipei-foe 6 0 25 80");
        var enemy = Program.placed["taipei-foe"].GetComponent<HealthComponent>();
        ChallengeUntilTaipei("taipei-foe");
        Assert.Equal(MicroPhase.Playing, controller.Phase);
        Assert.Contains("label Taipei at (155, 84, 640, 24)", GUI.Drawn);
        AudioSource.Played.Clear();
        var pair = World.TaipeiPair(controller.Game.Tiles);
        // The six tiles are drawn 64 apart from x = 288 at y = 381, each 58 square.
        foreach (var tile in pair) { World.Do($"click {317 + tile * 64} 410"); World.Frames(.1f); }
        World.Frames(.6f);
        Assert.Equal(MicroPhase.Success, controller.Phase);
        Assert.False(enemy.alive);
        Assert.Equal(new[] { "MICRO wave 250ms" }, AudioSource.Played);
        World.Frames(1.3f);
        Assert.Equal(MicroPhase.None, controller.Phase);
        Assert.False(Program.player.skillLocator.special.IsReady());
    }

    [Fact]
    public void EscapeClosesABusyRoundAsALossInsteadOfPausingAndTabHidesTheOverlay()
    {
        World.Ensure();
        World.Frames(31);
        World.Do("enemy escape-foe -6 0 25 80");
        World.Do("variant attack");
        World.Do("aim 0 40 -100");
        Assert.False(Program.player.skillLocator.special.IsReady());
        World.Do("aim escape-foe");
        World.Do("skill special");
        World.Frames(1.2f);
        Assert.Equal(MicroPhase.Playing, controller.Phase);
        World.Do("hold Tab");
        World.Frames(.1f);
        Assert.Empty(GUI.Drawn);
        World.Do("release Tab");
        World.Frames(.1f);
        Assert.NotEmpty(GUI.Drawn);
        AudioSource.Played.Clear();
        Assert.Null(RoR2.UI.PauseScreenController.InstantiatePauseScreen(false));
        World.Frames(.1f);
        Assert.Equal(MicroPhase.Failure, controller.Phase);
        Assert.Contains("label FAILURE! at (180, 205, 600, 70)", GUI.Drawn);
        Assert.Equal(80, Program.placed["escape-foe"].GetComponent<HealthComponent>().health);
        Assert.Equal(new[] { "MICRO wave 500ms" }, AudioSource.Played);
    }

    [Fact]
    public void EveryBuiltInGameDrawsFromTheEmbeddedArt()
    {
        World.Ensure();
        foreach (var kind in Microgames.Active.Where(k => (byte)k < AuthoredCatalog.FirstKind))
        {
            controller.Game = new GameSession(kind, 9, 7, 1);
            controller.Phase = MicroPhase.Playing;
            World.Frames(.02f);
            Assert.Contains($"label {Microgames.Title(kind)} at (155, 84, 640, 24)", GUI.Drawn);
            // The cursor is drawn last: a missing image would have stopped the overlay before it.
            Assert.StartsWith("image EthranetCursor", GUI.Drawn.Last());
        }
        controller.Game.Finish(false);
        World.Frames(2);
        Assert.Equal(MicroPhase.None, controller.Phase);
    }
}
