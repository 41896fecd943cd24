/*
 * Sets the readiness rules for the browse and scroll skills and runs the scroll dash itself.
 * ScrollState takes its tuning from a stock ToolbotDash. Each fixed tick it steers on the ground
 * plane by move input, sets velocity from sprint move speed, and on the server drops trail points
 * at fixed spacing along the path. On authority it samples which enemies the body's capsule
 * overlaps and lengthens the dash by whatever the pass tracker reports. The controller's Scrolling
 * flag is set on enter and cleared on exit, and ScrollHooks and SecondaryArmAnimator read it while
 * the dash runs.
 */
using System;
using System.Collections.Generic;
using EntityStates;
using EntityStates.Toolbot;
using RoR2;
using RoR2.Skills;
using UnityEngine;
using UnityEngine.Networking;

namespace Micro;

public sealed class MicroBrowseSkillDef : SkillDef
{
    public override bool IsReady(GenericSkill slot)
    {
        var body = slot.characterBody;
        var controller = body ? body.GetComponent<MicroController>() : null;
        // Browsing also needs the controller's stage cooldown at zero or below and no browse
        // session already open for this body.
        return base.IsReady(slot) && controller && !controller.Busy && controller.StageCooldown <= 0f &&
            !EthranetExplorer.Ethranet.IsBrowsing(body);
    }
}

public sealed class MicroScrollSkillDef : SkillDef
{
    public override bool IsReady(GenericSkill slot)
    {
        var controller = slot.characterBody ? slot.characterBody.GetComponent<MicroController>() : null;
        // Checking Scrolling stops the skill from starting a second dash while one is still
        // running.
        return base.IsReady(slot) && controller && !controller.Busy && !controller.Scrolling &&
            !EthranetExplorer.Ethranet.IsBrowsing(slot.characterBody);
    }
}

public sealed class ScrollState : ToolbotDash
{
    private Vector3 direction, last, previous;
    private float elapsed, extraDuration;
    private float travelled;
    private readonly ScrollPassTracker passes = new();
    private readonly HashSet<int> touching = new();
    private CapsuleCollider capsule;

    public override void OnEnter()
    {
        // A throwaway ToolbotDash supplies the stock values, and a base duration of zero or less
        // falls back to 2 seconds.
        var stock = new ToolbotDash();
        baseDuration = stock.baseDuration > 0f ? stock.baseDuration : 2f;
        speedMultiplier = MicroRules.ScrollSpeed(stock.speedMultiplier);
        startEffectPrefab = stock.startEffectPrefab;
        endEffectPrefab = stock.endEffectPrefab;
        // ArmorScope names this body only for the length of base.OnEnter, so ScrollHooks skips any
        // ArmorBoost add or remove for it during that call; the finally clears the scope even if
        // the base throws.
        ScrollHooks.ArmorScope = characterBody;
        try
        {
            base.OnEnter();
        }
        finally
        {
            ScrollHooks.ArmorScope = null;
        }
        // The dash direction is flattened to the ground plane, and an almost vertical aim (squared
        // length under 0.01 after flattening) falls back to the body's facing.
        direction = inputBank ? inputBank.aimDirection : characterDirection.forward;
        direction.y = 0f;
        if (direction.sqrMagnitude < 0.01f) direction = characterDirection.forward;
        direction.Normalize();
        var controller = GetComponent<MicroController>();
        if (controller) controller.Scrolling = true;
        characterBody.isSprinting = true;
        characterBody.RecalculateStats();
        // last is where trail spacing is measured from, and previous is where the per-tick step
        // for pass counting is measured from.
        last = previous = characterBody.footPosition;
        capsule = characterMotor ? characterMotor.GetComponent<CapsuleCollider>() : null;
        if (characterMotor)
        {
            characterMotor.velocity = Vector3.zero;
            characterMotor.rootMotion = Vector3.zero;
        }
        Contacts();
        // Gives the tracker the overlap set present at the start, with its flag false, before any
        // movement has happened.
        passes.Sample(touching, false);
    }

    public override void FixedUpdate()
    {
        elapsed += GetDeltaTime();
        var position = characterBody.footPosition;
        var gap = (position - last).magnitude;
        if (isAuthority)
        {
            // Each step counts at most 30 units toward travelled, and the tracker's flag is true
            // only after 0.1 units of total travel and more than 0.01 of movement this tick.
            var step = (position - previous).magnitude;
            travelled += Mathf.Min(step, 30f);
            previous = position;
            Contacts();
            // The tracker's return value is scaled by ScrollPassExtension and pushed onto the end
            // time; for example, if Sample returned 2 and the extension were 0.5, the dash would
            // gain 1 second.
            extraDuration += passes.Sample(touching, travelled >= 0.1f && step > 0.01f) * MicroRules.ScrollPassExtension;
            var move = inputBank ? inputBank.moveVector : Vector3.zero;
            move.y = 0f;
            // Steering follows move input, not aim, and with no input the previous direction is
            // kept.
            if (move.sqrMagnitude > 0.001f) direction = move.normalized;
        }
        // Sprint is set again when it has been cleared, because the velocity below is built from
        // moveSpeed after RecalculateStats.
        if (!characterBody.isSprinting)
        {
            characterBody.isSprinting = true;
            characterBody.RecalculateStats();
        }
        var velocity = direction * characterBody.moveSpeed * speedMultiplier;
        var controller = GetComponent<MicroController>();
        if (controller) controller.ScrollVelocity = velocity;
        if (characterMotor)
        {
            characterMotor.moveDirection = Vector3.zero;
            characterMotor.rootMotion = Vector3.zero;
            // Only the authority writes velocity, and it keeps the current vertical component so
            // falling still works.
            if (isAuthority)
                characterMotor.velocity = new Vector3(velocity.x, characterMotor.velocity.y, velocity.z);
        }
        if (characterDirection) characterDirection.forward = direction;
        // The server leaves a point every ScrollSpacing along the line from last; with a spacing
        // of 2 and a gap of 5, points go at 2 and 4, and last moves forward by 4 so the leftover 1
        // carries into the next tick. A gap of 30 or more counts as a jump: last resets and no
        // points are placed. On clients last simply follows the body.
        if (NetworkServer.active && gap >= MicroRules.ScrollSpacing && gap < 30f)
        {
            var count = Mathf.FloorToInt(gap / MicroRules.ScrollSpacing);
            for (var i = 1; i <= count; i++)
                ScrollTrail.Leave(characterBody, last + (position - last).normalized * (i * MicroRules.ScrollSpacing));
            last += (position - last).normalized * (count * MicroRules.ScrollSpacing);
        }
        else if (!NetworkServer.active || gap >= 30f)
        {
            last = position;
        }
        // Only the authority ends the state, once elapsed reaches the base duration plus every
        // extension earned.
        if (isAuthority && elapsed >= baseDuration + extraDuration) outer.SetNextStateToMain();
    }

    private void Contacts()
    {
        touching.Clear();
        if (!capsule) return;
        var scale = capsule.transform.lossyScale;
        // The capsule is rebuilt in world space: the radius is scaled by the larger horizontal
        // scale, and the half segment is half the scaled height minus the radius, clamped at 0, so
        // a short capsule becomes a sphere.
        var radius = capsule.radius * Mathf.Max(Mathf.Abs(scale.x), Mathf.Abs(scale.z));
        var half = Mathf.Max(0f, capsule.height * Mathf.Abs(scale.y) * 0.5f - radius);
        var center = capsule.transform.TransformPoint(capsule.center);
        var axis = capsule.transform.up * half;
        foreach (var collider in Physics.OverlapCapsule(center - axis, center + axis, radius,
            LayerIndex.entityPrecise.mask, QueryTriggerInteraction.Collide))
        {
            var hurtBox = collider.GetComponent<HurtBox>();
            var health = hurtBox ? hurtBox.healthComponent : null;
            var other = health ? health.body : null;
            // Only living enemy bodies count, and they are keyed by HealthComponent id so several
            // hurtboxes of one body make a single entry.
            if (other && health.alive && ScrollHooks.Enemies(characterBody, other))
                touching.Add(health.GetInstanceID());
        }
    }

    public override void OnExit()
    {
        // The same armor scope wraps the base exit, so an ArmorBoost removal for this body is
        // skipped just as the add was.
        ScrollHooks.ArmorScope = characterBody;
        try
        {
            base.OnExit();
        }
        finally
        {
            ScrollHooks.ArmorScope = null;
        }
        var controller = GetComponent<MicroController>();
        if (controller)
        {
            controller.Scrolling = false;
            controller.ScrollVelocity = Vector3.zero;
        }
        if (characterMotor)
        {
            // Motion is zeroed so the body carries no dash momentum into the next state.
            characterMotor.velocity = Vector3.zero;
            characterMotor.moveDirection = Vector3.zero;
            characterMotor.rootMotion = Vector3.zero;
        }
    }

    public override void OnSerialize(NetworkWriter writer)
    {
        base.OnSerialize(writer);
        // The direction travels with the state so non-authority copies steer the same way, and it
        // is normalized again on read.
        writer.Write(direction);
    }

    public override void OnDeserialize(NetworkReader reader)
    {
        base.OnDeserialize(reader);
        direction = reader.ReadVector3().normalized;
    }

    public override InterruptPriority GetMinimumInterruptPriority() => InterruptPriority.PrioritySkill;
}
