/*
 * Fires MICRO's skills at a 1000-health enemy in the loaded world and reads each bullet from
 * BulletAttack.Fired as an owner name, a tracer and a damage value. It compares MICRO's nailgun,
 * spear and browsing variant with the robot's own nailgun. Target gives each test's enemy its own
 * x, aims at it and clears Fired, so only that test's shots are seen.
 */
using System.Linq;
using EntityStates.Toolbot;
using RoR2;
using UnityEngine;
using Xunit;

namespace Micro.Tests;

public class WeaponTests
{
    static CharacterBody player => Program.player;
    static float Health(string name) => Program.placed[name].GetComponent<HealthComponent>().health;

    // A fresh enemy to shoot at, behind the player where nothing else stands.
    static void Target(string name, int x)
    {
        World.Ensure();
        World.Do("as player");
        World.Frames(2);
        World.Do($"enemy {name} {x} 0 -20 1000");
        World.Do("aim " + name);
        BulletAttack.Fired.Clear();
    }

    [Fact]
    public void PrimaryHitsTheAimedEnemyForHalfTheNailgunWithTheCursorTracer()
    {
        Target("nail-target", -30);
        World.Do("skill primary");
        World.Frames(.1f);
        var shot = Assert.Single(BulletAttack.Fired);
        // MICRO's primary deals half the nailgun's coefficient with the cursor tracer, and the
        // enemy loses exactly that much.
        Assert.Equal(("MICROBody(Clone)", "MICROCursorTracer", player.damage * BaseNailgunState.damageCoefficient * .5f), shot);
        Assert.Equal(1000 - shot.damage, Health("nail-target"));
    }

    [Fact]
    public void SecondaryFiresTheSpearFromTheRightHandOnItsOwnMachineWhileThePrimaryFires()
    {
        Target("spear-target", -10);
        World.Do("skill primary hold");
        World.Frames(.04f);
        World.Do("skill secondary");
        var weapon = EntityStateMachine.FindByCustomName(player.gameObject, "Weapon");
        // The spear runs on its own state machine while the Weapon machine is still in
        // FireNailgun, so both fire together.
        var spear = Assert.IsType<FireSpear>(EntityStateMachine.FindByCustomName(player.gameObject, "MICROSecondaryWeapon").state);
        Assert.IsType<FireNailgun>(weapon.state);
        Assert.Equal("DualWieldMuzzleR", spear.muzzleName);
        // Hand 1 goes with the right-hand muzzle, and the spear animates through MicroModel's
        // SecondaryAnimator.
        Assert.Equal(1, spear.currentHand);
        Assert.Same(player.modelLocator.modelTransform.GetComponent<MicroModel>().SecondaryAnimator, spear.ModelAnimator);
        Assert.Contains(("MICROBody(Clone)", "MICROToolbarTracer", player.damage * spear.damageCoefficient), BulletAttack.Fired);
        World.Do("skill primary release");
        World.Frames(.6f);
    }

    [Fact]
    public void MicroSkipsTheNailgunsFinalBurstThatTheRobotStillFires()
    {
        Target("burst-target", 10);
        World.Do("skill primary hold");
        World.Frames(.1f);
        World.Do("skill primary release");
        int held = BulletAttack.Fired.Count;
        World.Frames(.5f);
        // No shots are added after the release, so MICRO fires no final burst.
        Assert.Equal(held, BulletAttack.Fired.Count);

        var robot = Program.Robot("burst-robot", new Vector3(3, 0, 0));
        World.Do("as burst-robot");
        World.Do("aim burst-target");
        BulletAttack.Fired.Clear();
        World.Do("skill primary");
        World.Frames(.5f);
        // The robot's single press fires one bullet plus the whole final burst, all with its own
        // tracer and full nailgun damage.
        Assert.Equal(1 + NailgunFinalBurst.finalBurstBulletCount, BulletAttack.Fired.Count);
        Assert.All(BulletAttack.Fired, shot => Assert.Equal(("burst-robot", "TracerToolbotNails", robot.damage * BaseNailgunState.damageCoefficient), shot));
        World.Do("as player");
    }

    [Fact]
    public void WhileBrowsingMicroNeitherFiresNorMoves()
    {
        Target("browse-target", 30);
        var controller = player.GetComponent<MicroController>();
        // The special's one charge, spent by an earlier challenge, comes back after 30 s.
        World.Frames(30);
        World.Do("variant browse");
        World.Do("skill special");
        Assert.True(controller.Browsing);
        var start = player.transform.position;
        player.inputBank.moveVector = Vector3.forward;
        World.Do("skill primary");
        World.Frames(.3f);
        Assert.Empty(BulletAttack.Fired);
        // A forward move vector and a primary press while browsing leave the position, Fired and
        // the enemy's health unchanged.
        Assert.Equal(start, player.transform.position);
        Assert.Equal(1000, Health("browse-target"));
        player.inputBank.moveVector = Vector3.zero;
        MicroNetwork.Send(controller, (int)MicroAction.Close);
        World.Do("variant attack");
        // Closing through MicroNetwork and switching the special back to its attack variant leaves
        // the controller no longer Busy.
        Assert.False(controller.Busy);
    }
}
