/*
 * Installs the hooks the scroll dash depends on. The buff hooks skip ArmorBoost adds and removes
 * for the body named in ArmorScope. The collision hook lets enemy bodies pass through each other
 * while either of them is scrolling. ScrollTrail objects are the server-side points that
 * ScrollState leaves; each lives for the cursor lifetime and hands every enemy within 1.5 units to
 * DigitalWeapons.TrailHit once. Install and Dispose add and remove the same three handlers and are
 * meant to be called as a pair.
 */
using System;
using System.Collections.Generic;
using BepInEx.Configuration;
using BepInEx.Bootstrap;
using EntityStates.Toolbot;
using EntityStates;
using RoR2;
using RoR2.UI;
using UnityEngine;
using UnityEngine.Networking;

namespace Micro;

internal static class ScrollHooks
{
    /// <summary>
    /// Null except inside ScrollState's enter and exit wrappers, and per thread, so on any other
    /// call the buff hooks pass everything through.
    /// </summary>
    [ThreadStatic] internal static CharacterBody ArmorScope;

    internal static void Install()
    {
        On.RoR2.CharacterBody.AddBuff_BuffDef += AddArmor;
        On.RoR2.CharacterBody.RemoveBuff_BuffDef += RemoveArmor;
        On.RoR2.CharacterMotor.IsColliderValidForCollisions += Collision;
    }

    internal static void Dispose()
    {
        On.RoR2.CharacterBody.AddBuff_BuffDef -= AddArmor;
        On.RoR2.CharacterBody.RemoveBuff_BuffDef -= RemoveArmor;
        On.RoR2.CharacterMotor.IsColliderValidForCollisions -= Collision;
    }

    private static void AddArmor(On.RoR2.CharacterBody.orig_AddBuff_BuffDef orig, CharacterBody body,
        BuffDef buff)
    {
        // Only ArmorBoost on the scoped body is skipped; every other body and buff reaches the
        // original.
        if (body != ArmorScope || buff != RoR2Content.Buffs.ArmorBoost) orig(body, buff);
    }

    private static void RemoveArmor(On.RoR2.CharacterBody.orig_RemoveBuff_BuffDef orig, CharacterBody body,
        BuffDef buff)
    {
        if (body != ArmorScope || buff != RoR2Content.Buffs.ArmorBoost) orig(body, buff);
    }

    /// <summary>
    /// A body is never its own enemy, and a body with no TeamComponent is never an enemy.
    /// </summary>
    internal static bool Enemies(CharacterBody a, CharacterBody b) =>
        a != b && a.teamComponent && b.teamComponent && TeamManager.IsTeamEnemy(a.teamComponent.teamIndex, b.teamComponent.teamIndex);

    private static bool Collision(On.RoR2.CharacterMotor.orig_IsColliderValidForCollisions orig,
        CharacterMotor motor, Collider collider)
    {
        var a = motor.GetComponent<CharacterBody>();
        var b = collider.GetComponentInParent<CharacterBody>();
        // Returning false makes the motor ignore this collider, so a scrolling body and its
        // enemies pass through each other whichever one is scrolling.
        if (a && b && Enemies(a, b) && (Scrolling(a) || Scrolling(b))) return false;
        return orig(motor, collider);
    }

    private static bool Scrolling(CharacterBody body) => body.GetComponent<MicroController>()?.Scrolling == true;
}

internal sealed class ScrollTrail : MonoBehaviour
{
    /// <summary>
    /// Counts live trail objects across all owners; Leave creates no new ones at 128, and OnDestroy
    /// lowers the count, never below 0.
    /// </summary>
    private static int population;
    private CharacterBody owner;
    private float expires;
    private readonly HashSet<HealthComponent> hit = new();

    internal static void Leave(CharacterBody body, Vector3 point)
    {
        if (population >= 128) return;
        var gameObject = new GameObject("MICRO scroll cursor");
        // Each point sits half a unit above the path position it was given.
        gameObject.transform.position = point + Vector3.up * 0.5f;
        var trail = gameObject.AddComponent<ScrollTrail>();
        trail.owner = body;
        trail.expires = Time.fixedTime + MicroRules.ScrollCursorLifetime;
        population++;
        DigitalWeapons.TrailVisual(body, gameObject.transform.position, MicroRules.ScrollCursorLifetime);
    }

    private void FixedUpdate()
    {
        // On clients a trail object is destroyed straight away; on the server it is destroyed once
        // its owner is gone or dead or its lifetime has run out.
        if (!NetworkServer.active || !owner || !owner.healthComponent.alive || Time.fixedTime >= expires)
        {
            Destroy(gameObject);
            return;
        }
        // The search covers every direction (a 180° filter) within 1.5 units, on the owner's enemy
        // teams, with line of sight; hit.Add rejects repeats, so a point hits each health
        // component at most once.
        var search = new BullseyeSearch { searchOrigin = transform.position, searchDirection = Vector3.up,
            maxAngleFilter = 180f, maxDistanceFilter = 1.5f,
            teamMaskFilter = TeamMask.GetEnemyTeams(owner.teamComponent.teamIndex), filterByLoS = true };
        search.RefreshCandidates();
        foreach (var result in search.GetResults())
            if (result && result.healthComponent && result.healthComponent.alive && hit.Add(result.healthComponent))
                DigitalWeapons.TrailHit(owner, result.healthComponent, transform.position);
    }

    private void OnDestroy() => population = Mathf.Max(0, population - 1);
}
