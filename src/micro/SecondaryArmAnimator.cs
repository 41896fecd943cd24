/*
 * Builds and runs a second animation rig under a character's animator. The rig is a clone of the
 * whole transform hierarchy, driven by its own Animator that uses the same controller and avatar.
 * On each Update it copies the allowed parameters from the source animator, sets weaponStance from
 * the secondary skill, and cross-fades into box-mode poses when the body's scrolling state
 * changes. On each LateUpdate it copies the source pose onto every cloned bone except arm and tool
 * bones, which keep the Driver's animation. Mapped lets callers look up the clone of a given
 * source bone.
 */
using System;
using System.Collections.Generic;
using BepInEx;
using BepInEx.Configuration;
using BepInEx.Logging;
using EntityStates.Toolbot;
using EntityStates;
using RoR2;
using RoR2.CharacterAI;
using R2API;
using UnityEngine;
using UnityEngine.Networking;
using Mono.Cecil;
using Mono.Cecil.Cil;
using MonoMod.Cil;

namespace Micro;

[DefaultExecutionOrder(100)] public sealed class SecondaryArmAnimator : MonoBehaviour
{
    public Animator Source, Driver;
    public Transform[] Original = Array.Empty<Transform>();
    public Transform[] Copy = Array.Empty<Transform>();
    private CharacterBody body;
    private bool scrolling;
    private AnimatorControllerParameter[] parameters = Array.Empty<AnimatorControllerParameter>();

    internal static SecondaryArmAnimator Create(Animator source)
    {
        var originals = new List<Transform>();
        var copies = new List<Transform>();
        // The recursive clone stores each source bone and its copy at the same index, in
        // depth-first order, so index 0 is the root; Mapped and LateUpdate depend on this pairing.
        Transform Clone(Transform node, Transform parent)
        {
            var copy = new GameObject(node.name).transform;
            copy.SetParent(parent, false);
            copy.localPosition = node.localPosition;
            copy.localRotation = node.localRotation;
            copy.localScale = node.localScale;
            originals.Add(node);
            copies.Add(copy);
            foreach (Transform child in node) Clone(child, copy);
            return copy;
        }
        var root = Clone(source.transform, null);
        // The root clone is placed under the source with an identity local transform, so its
        // children line up with the source's children.
        root.SetParent(source.transform, false);
        root.localPosition = Vector3.zero;
        root.localRotation = Quaternion.identity;
        root.localScale = Vector3.one;
        root.name = "MICRO secondary animation rig";
        var controller = root.gameObject.AddComponent<SecondaryArmAnimator>();
        controller.Source = source;
        controller.Original = originals.ToArray();
        controller.Copy = copies.ToArray();
        controller.Driver = root.gameObject.AddComponent<Animator>();
        controller.Driver.runtimeAnimatorController = source.runtimeAnimatorController;
        controller.Driver.avatar = source.avatar;
        // Root motion and animation events are off so the driver cannot move the body or fire
        // events a second time; AlwaysAnimate keeps it running even when culled.
        controller.Driver.applyRootMotion = false;
        controller.Driver.fireEvents = false;
        controller.Driver.cullingMode = AnimatorCullingMode.AlwaysAnimate;
        controller.Driver.updateMode = source.updateMode;
        return controller;
    }

    internal Transform Mapped(Transform original)
    {
        var index = Array.IndexOf(Original, original);
        // A transform outside the cloned hierarchy gives null, and each lookup is a linear search.
        return index < 0 ? null : Copy[index];
    }

    private static bool Arm(string name) => name is "upper_arm.l" or "lower_arm.l" or "toolbase" ||
        name.StartsWith("nailgun") || name.StartsWith("speargun") || name.Contains(".nailgun") || name.Contains(".toolarm");

    /// <summary>
    /// Syncing before returning gives the caller current parameters without waiting for the next
    /// Update.
    /// </summary>
    internal Animator Prepare()
    {
        SyncParameters();
        return Driver;
    }

    private void Update() => SyncParameters();

    private void SyncParameters()
    {
        if (!Source || !Driver) return;
        body ??= Source.GetComponentInParent<CharacterBody>();
        var wantsScroll = body && body.GetComponent<MicroController>()?.Scrolling == true;
        // The cross-fades run only when the scrolling state changes, and a layer the controller
        // lacks (index -1) is skipped.
        if (wantsScroll != scrolling)
        {
            var bodyLayer = Driver.GetLayerIndex("Body");
            var stanceLayer = Driver.GetLayerIndex("Stance, Override");
            if (bodyLayer >= 0) Driver.CrossFadeInFixedTime(wantsScroll ? "BoxModeEnter" : "BoxModeExit", 0.1f, bodyLayer);
            if (stanceLayer >= 0) Driver.CrossFadeInFixedTime(wantsScroll ? "PutAwayGun" : "Empty", 0.1f, stanceLayer);
            scrolling = wantsScroll;
        }
        // The source parameter list is cached on first use; an empty list is fetched again on the
        // next call.
        if (parameters.Length == 0) parameters = Source.parameters;
        foreach (var parameter in parameters)
        {
            // Only parameters that MicroRules allows are copied, and only floats, ints and bools;
            // triggers are never copied.
            if (!MicroRules.CopyAnimationParameter(parameter.name)) continue;
            switch (parameter.type)
            {
                case AnimatorControllerParameterType.Float:
                    Driver.SetFloat(parameter.nameHash, Source.GetFloat(parameter.nameHash)); break;
                case AnimatorControllerParameterType.Int:
                    Driver.SetInteger(parameter.nameHash, Source.GetInteger(parameter.nameHash)); break;
                case AnimatorControllerParameterType.Bool:
                    Driver.SetBool(parameter.nameHash, Source.GetBool(parameter.nameHash)); break;
            }
        }
        // weaponStance comes from the equipped secondary if it is a ToolbotWeaponSkillDef,
        // otherwise from Plugin.Puncher, and is left as it is if neither applies.
        if (body && body.skillLocator.secondary.skillDef is RoR2.Skills.ToolbotWeaponSkillDef selected)
            Driver.SetInteger("weaponStance", selected.animatorWeaponIndex);
        else if (Plugin.Puncher is RoR2.Skills.ToolbotWeaponSkillDef micro)
            Driver.SetInteger("weaponStance", micro.animatorWeaponIndex);
    }

    private void LateUpdate()
    {
        // The loop starts at 1 so the root, kept at identity under the source, is never
        // overwritten.
        for (var i = 1; i < Original.Length; i++)
            if (Original[i] && Copy[i] && !InArm(Original[i])) { Copy[i].localPosition = Original[i].localPosition; Copy[i].localRotation = Original[i].localRotation; Copy[i].localScale = Original[i].localScale; }
    }

    private bool InArm(Transform bone)
    {
        // Walks up from the bone toward the source root; the source root itself is never tested.
        for (; bone && bone != Source.transform; bone = bone.parent)
            if (Arm(bone.name)) return true;
        return false;
    }
}
