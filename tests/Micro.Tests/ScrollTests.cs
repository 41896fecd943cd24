/*
 * Checks MICRO's utility dash in the loaded world. Dash puts the player at a clear spot with
 * enemies straight ahead along -x, triggers the skill and counts how long Scrolling stays on. The
 * tests compare those times, the cursor trails left behind, enemy health, steering, cooldown and
 * collision. ScrollPassTracker and ScrollSpeed are checked on their own.
 */
using System.Linq;
using RoR2;
using UnityEngine;
using Xunit;

namespace Micro.Tests;

public class ScrollTests
{
    static CharacterBody player => Program.player;
    static MicroController controller => player.GetComponent<MicroController>();

    // Dashes along -x from a clear corner of the stage, and returns how long the dash lasted.
    static float Dash(float z, params string[] enemies)
    {
        World.Ensure();
        World.Do("as player");
        World.Frames(7);
        player.transform.position = new Vector3(150, 0, z);
        // Enemies stand 6 apart from x 140 at the dash's z, each with 100 health, and the aim
        // point at x 0 sends the dash along -x.
        for (int i = 0; i < enemies.Length; i++) World.Do($"enemy {enemies[i]} {140 - i * 6} 0 {z} 100");
        World.Do($"aim 0 1 {z}");
        World.Do("skill utility");
        Assert.True(controller.Scrolling);
        Assert.False(player.skillLocator.utility.IsReady());
        float lasted = 0;
        // Counts in 0.02 s frames and gives up after 10 s; no frame of the dash may carry
        // ArmorBoost.
        for (; controller.Scrolling && lasted < 10; lasted += .02f)
        {
            World.Frames(.02f);
            Assert.DoesNotContain(RoR2Content.Buffs.ArmorBoost, player.Buffs);
        }
        return lasted;
    }

    [Fact]
    public void DashThroughTwoEnemiesLastsASecondLongerAndItsCursorsHitEachOnce()
    {
        float alone = Dash(-150);
        float through = Dash(-170, "scroll-a", "scroll-b");
        Assert.Equal(alone + 1, through, 1);
        var cursors = Object.FindObjectsOfType<ScrollTrail>();
        Assert.NotEmpty(cursors);
        var along = cursors.Select(c => c.transform.position.x).OrderByDescending(x => x).ToArray();
        // Trails are sorted by x from the largest, and neighbours must be exactly 2 units apart.
        for (int i = 1; i < along.Length; i++) Assert.Equal(2, along[i - 1] - along[i], 3);
        Assert.All(new[] { "scroll-a", "scroll-b" }, name =>
            Assert.Equal(100 - player.damage * EntityStates.Toolbot.BaseNailgunState.damageCoefficient * .5f, Program.placed[name].GetComponent<HealthComponent>().health, 3));
        World.Frames(3.1f);
        Assert.Empty(Object.FindObjectsOfType<ScrollTrail>());
        World.Frames(6);
        Assert.True(player.skillLocator.utility.IsReady());
    }

    [Fact]
    public void HoldingDSteersTheDashTowardsPlusX()
    {
        World.Ensure();
        World.Do("as player");
        World.Frames(7);
        var was = player.transform.position;
        var start = player.transform.position = new Vector3(-150, 0, 150);
        World.Do("aim -150 1 300");
        World.Do("skill utility");
        World.Do("hold D");
        World.Frames(.5f);
        World.Do("release D");
        // Holding D for 0.5 s turns the dash from +z to exactly +x, and the player must have moved
        // over five times further in x than in z.
        Assert.Equal(Vector3.right, controller.ScrollVelocity.normalized);
        var moved = player.transform.position - start;
        Assert.True(moved.x > 5 * moved.z, $"moved {moved}");
        World.Frames(3);
        Assert.False(controller.Scrolling);
        player.transform.position = was;
    }

    [Fact]
    public void PassesCountOnlyNewEnemiesTouchedWhileMoving()
    {
        var tracker = new ScrollPassTracker();
        Assert.Equal(0, tracker.Sample(new[] { 1 }, false));
        // Enemy 1 was first seen while standing still and earns nothing when met again while
        // moving; only 2, new and touched while moving, counts, and later standing, empty or
        // repeated samples count nothing.
        Assert.Equal(0, tracker.Sample(new[] { 1 }, true));
        Assert.Equal(1, tracker.Sample(new[] { 1, 2 }, true));
        Assert.Equal(0, tracker.Sample(new[] { 3 }, false));
        Assert.Equal(0, tracker.Sample(new int[0], true));
        Assert.Equal(0, tracker.Sample(new[] { 2 }, true));
        Assert.Equal(2f, MicroRules.ScrollSpeed(.5f));
        Assert.Equal(4.4f, MicroRules.ScrollSpeed(2.2f), 3);
    }

    [Fact]
    public void TheRobotsDashKeepsItsArmourAndOnlyAScrollingBodyPassesThroughEnemies()
    {
        World.Ensure();
        // The robot starts 4 units behind the enemy in z, at -190 against -186.
        var robot = Program.Robot("armoured-robot", new Vector3(150, 0, -190));
        World.Do("enemy wall-enemy 150 0 -186 100");
        World.Frames(.02f);
        var enemy = Program.placed["wall-enemy"].GetComponent<CapsuleCollider>();
        World.Do("as armoured-robot");
        World.Do("skill utility");
        World.Do("as player");
        Assert.Contains(RoR2Content.Buffs.ArmorBoost, robot.Buffs);
        Assert.True(robot.characterMotor.IsColliderValidForCollisions(enemy));
        robot.characterMotor.velocity = Vector3.forward * 10;
        robot.characterMotor.moveDirection = Vector3.forward;
        World.Frames(2.3f);
        // Pushed forward for 2.3 s, the robot stays behind z -187, short of the enemy, and its
        // ArmorBoost has worn off by then.
        Assert.True(robot.transform.position.z < -187);
        Assert.DoesNotContain(RoR2Content.Buffs.ArmorBoost, robot.Buffs);

        Assert.True(player.characterMotor.IsColliderValidForCollisions(enemy));
        controller.Scrolling = true;
        // The player's motor ignores the enemy's collider only while Scrolling is set, and the
        // flag is cleared again for later tests.
        Assert.False(player.characterMotor.IsColliderValidForCollisions(enemy));
        controller.Scrolling = false;
    }
}
