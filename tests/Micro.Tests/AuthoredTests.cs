/*
 * Runs an authored game end to end in the simulated world. It checks the log shows one file loaded
 * and one refused, and that the authored kind comes last among the active microgames. It then
 * places an enemy in the player's aim and deals rounds until the authored game comes up. Clicking
 * its drawn target must win the game and leave the enemy dead.
 */
using System.Linq;
using BepInEx.Logging;
using RoR2;
using UnityEngine;
using Xunit;

namespace Micro.Tests;

public class AuthoredTests
{
    [Fact]
    public void AuthoredGameIsDealtDrawnAndWonByClickingItsTarget()
    {
        World.Ensure();
        Assert.Contains(ManualLogSource.All, l => l.Contains("loaded catch.json as \"Catch\""));
        Assert.Contains(ManualLogSource.All, l => l.Contains("refused broken.json"));
        var authored = (MicrogameKind)AuthoredCatalog.FirstKind;
        Assert.Equal(authored, Microgames.Active.Last());

        Program.Enemy("authored target", new Vector3(0, 0, 15), 50, false);
        var enemy = Program.placed["authored target"].GetComponent<HealthComponent>();
        var player = Program.player;
        player.inputBank.aimDirection = (enemy.transform.position + Vector3.up - player.inputBank.aimOrigin).normalized;
        var controller = player.GetComponent<MicroController>();
        // Rounds are dealt until the deck deals the authored game (once in each bag of 15); others are closed.
        for (int round = 0; round < 30 && (round == 0 || controller.Game.CustomRound == null); round++)
        {
            if (controller.Busy) { MicroNetwork.Send(controller, (int)MicroAction.Close); World.Frames(1.5f); }
            Time.fixedTime += 30;
            MicroNetwork.Send(controller, (int)MicroAction.Attack);
        }
        Assert.Equal(authored, controller.Game.Kind);
        World.Frames(1.2f);
        Assert.Equal(MicroPhase.Playing, controller.Phase);
        Assert.Contains(GUI.Drawn, l => l.StartsWith("label GO at"));
        // The target sits at (100, 80) in the 800 x 360 space, drawn at (145, 144) scaled by 0.8375.
        GUI.Click(new Vector2(145 + 130 * .8375f, 144 + 110 * .8375f));
        World.Frames(.8f);
        Assert.True(controller.Game.Won);
        Assert.False(enemy.alive);
    }
}
