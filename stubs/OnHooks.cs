// Stand-in for the hook events that the game's methods run through (the On.* namespaces that
// MonoMod's HookGen makes for the game): each event holds its hooks, and the game's method runs
// through them, the hook added last outermost, with orig calling on to the next and lastly to the
// method's own body.
using System;
using System.Collections.Generic;
using UnityEngine;

namespace On
{
    /// <summary>
    /// Adding a hook here only puts it in this list, and it takes effect only where a stubbed
    /// method runs through Wrap; in MonoMod's HookGen, adding a hook to an On event detours the
    /// game's method itself.
    /// </summary>
    public sealed class HookList<THook> where THook : Delegate
    {
        readonly List<THook> hooks = new List<THook>();
        public void Add(THook hook) { if (hook != null) hooks.Add(hook); }
        public void Remove(THook hook) => hooks.Remove(hook);
        public TOrig Wrap<TOrig>(TOrig orig, Func<THook, TOrig, TOrig> bind) { foreach (var hook in hooks.ToArray()) orig = bind(hook, orig); return orig; }
    }
}

namespace On.RoR2
{
    public static class CharacterBody
    {
        public delegate void orig_AddBuff_BuffDef(global::RoR2.CharacterBody self, global::RoR2.BuffDef buffDef);
        public delegate void hook_AddBuff_BuffDef(orig_AddBuff_BuffDef orig, global::RoR2.CharacterBody self, global::RoR2.BuffDef buffDef);
        public delegate void orig_RemoveBuff_BuffDef(global::RoR2.CharacterBody self, global::RoR2.BuffDef buffDef);
        public delegate void hook_RemoveBuff_BuffDef(orig_RemoveBuff_BuffDef orig, global::RoR2.CharacterBody self, global::RoR2.BuffDef buffDef);
        internal static readonly HookList<hook_AddBuff_BuffDef> addBuff = new HookList<hook_AddBuff_BuffDef>();
        internal static readonly HookList<hook_RemoveBuff_BuffDef> removeBuff = new HookList<hook_RemoveBuff_BuffDef>();
        public static event hook_AddBuff_BuffDef AddBuff_BuffDef { add => addBuff.Add(value); remove => addBuff.Remove(value); }
        public static event hook_RemoveBuff_BuffDef RemoveBuff_BuffDef { add => removeBuff.Add(value); remove => removeBuff.Remove(value); }
    }
    public static class CharacterMotor
    {
        public delegate bool orig_IsColliderValidForCollisions(global::RoR2.CharacterMotor self, Collider collider);
        public delegate bool hook_IsColliderValidForCollisions(orig_IsColliderValidForCollisions orig, global::RoR2.CharacterMotor self, Collider collider);
        public delegate void orig_UpdateVelocity(global::RoR2.CharacterMotor self, ref Vector3 currentVelocity, float deltaTime);
        public delegate void hook_UpdateVelocity(orig_UpdateVelocity orig, global::RoR2.CharacterMotor self, ref Vector3 currentVelocity, float deltaTime);
        internal static readonly HookList<hook_IsColliderValidForCollisions> isColliderValid = new HookList<hook_IsColliderValidForCollisions>();
        internal static readonly HookList<hook_UpdateVelocity> updateVelocity = new HookList<hook_UpdateVelocity>();
        public static event hook_IsColliderValidForCollisions IsColliderValidForCollisions { add => isColliderValid.Add(value); remove => isColliderValid.Remove(value); }
        public static event hook_UpdateVelocity UpdateVelocity { add => updateVelocity.Add(value); remove => updateVelocity.Remove(value); }
    }
    public static class GenericPickupController
    {
        public delegate void orig_OnInteractionBegin(global::RoR2.GenericPickupController self, global::RoR2.Interactor activator);
        public delegate void hook_OnInteractionBegin(orig_OnInteractionBegin orig, global::RoR2.GenericPickupController self, global::RoR2.Interactor activator);
        internal static readonly HookList<hook_OnInteractionBegin> onInteractionBegin = new HookList<hook_OnInteractionBegin>();
        public static event hook_OnInteractionBegin OnInteractionBegin { add => onInteractionBegin.Add(value); remove => onInteractionBegin.Remove(value); }
    }
    public static class PurchaseInteraction
    {
        public delegate bool orig_CanBeAffordedByInteractor(global::RoR2.PurchaseInteraction self, global::RoR2.Interactor activator);
        public delegate bool hook_CanBeAffordedByInteractor(orig_CanBeAffordedByInteractor orig, global::RoR2.PurchaseInteraction self, global::RoR2.Interactor activator);
        internal static readonly HookList<hook_CanBeAffordedByInteractor> canBeAfforded = new HookList<hook_CanBeAffordedByInteractor>();
        public static event hook_CanBeAffordedByInteractor CanBeAffordedByInteractor { add => canBeAfforded.Add(value); remove => canBeAfforded.Remove(value); }
    }
    public static class EquipmentSlot
    {
        public delegate bool orig_PerformEquipmentAction(global::RoR2.EquipmentSlot self, global::RoR2.EquipmentDef equipmentDef);
        public delegate bool hook_PerformEquipmentAction(orig_PerformEquipmentAction orig, global::RoR2.EquipmentSlot self, global::RoR2.EquipmentDef equipmentDef);
        internal static readonly HookList<hook_PerformEquipmentAction> performEquipmentAction = new HookList<hook_PerformEquipmentAction>();
        public static event hook_PerformEquipmentAction PerformEquipmentAction { add => performEquipmentAction.Add(value); remove => performEquipmentAction.Remove(value); }
    }
    public static class BulletAttack
    {
        public delegate void orig_Fire(global::RoR2.BulletAttack self);
        public delegate void hook_Fire(orig_Fire orig, global::RoR2.BulletAttack self);
        internal static readonly HookList<hook_Fire> fire = new HookList<hook_Fire>();
        public static event hook_Fire Fire { add => fire.Add(value); remove => fire.Remove(value); }
    }
    public static class EntityStateMachine
    {
        public delegate void orig_SetNextState(global::RoR2.EntityStateMachine self, global::EntityStates.EntityState newNextState);
        public delegate void hook_SetNextState(orig_SetNextState orig, global::RoR2.EntityStateMachine self, global::EntityStates.EntityState newNextState);
        internal static readonly HookList<hook_SetNextState> setNextState = new HookList<hook_SetNextState>();
        public static event hook_SetNextState SetNextState { add => setNextState.Add(value); remove => setNextState.Remove(value); }
    }
}

namespace On.RoR2.UI
{
    public static class PauseScreenController
    {
        public delegate GameObject orig_InstantiatePauseScreen(bool minimal);
        public delegate GameObject hook_InstantiatePauseScreen(orig_InstantiatePauseScreen orig, bool minimal);
        internal static readonly HookList<hook_InstantiatePauseScreen> instantiatePauseScreen = new HookList<hook_InstantiatePauseScreen>();
        public static event hook_InstantiatePauseScreen InstantiatePauseScreen { add => instantiatePauseScreen.Add(value); remove => instantiatePauseScreen.Remove(value); }
    }
}

namespace On.EntityStates
{
    public static class EntityState
    {
        public delegate Animator orig_GetModelAnimator(global::EntityStates.EntityState self);
        public delegate Animator hook_GetModelAnimator(orig_GetModelAnimator orig, global::EntityStates.EntityState self);
        public delegate bool orig_TryGetModelAnimator(global::EntityStates.EntityState self, out Animator modelAnimator);
        public delegate bool hook_TryGetModelAnimator(orig_TryGetModelAnimator orig, global::EntityStates.EntityState self, out Animator modelAnimator);
        internal static readonly HookList<hook_GetModelAnimator> getModelAnimator = new HookList<hook_GetModelAnimator>();
        internal static readonly HookList<hook_TryGetModelAnimator> tryGetModelAnimator = new HookList<hook_TryGetModelAnimator>();
        public static event hook_GetModelAnimator GetModelAnimator { add => getModelAnimator.Add(value); remove => getModelAnimator.Remove(value); }
        public static event hook_TryGetModelAnimator TryGetModelAnimator { add => tryGetModelAnimator.Add(value); remove => tryGetModelAnimator.Remove(value); }
    }
    public static class GenericBulletBaseState
    {
        public delegate void orig_OnEnter(global::EntityStates.GenericBulletBaseState self);
        public delegate void hook_OnEnter(orig_OnEnter orig, global::EntityStates.GenericBulletBaseState self);
        public delegate void orig_FireBullet(global::EntityStates.GenericBulletBaseState self, Ray aimRay);
        public delegate void hook_FireBullet(orig_FireBullet orig, global::EntityStates.GenericBulletBaseState self, Ray aimRay);
        internal static readonly HookList<hook_OnEnter> onEnter = new HookList<hook_OnEnter>();
        internal static readonly HookList<hook_FireBullet> fireBullet = new HookList<hook_FireBullet>();
        public static event hook_OnEnter OnEnter { add => onEnter.Add(value); remove => onEnter.Remove(value); }
        public static event hook_FireBullet FireBullet { add => fireBullet.Add(value); remove => fireBullet.Remove(value); }
    }
}

namespace On.EntityStates.Toolbot
{
    public static class BaseNailgunState
    {
        public delegate void orig_OnEnter(global::EntityStates.Toolbot.BaseNailgunState self);
        public delegate void hook_OnEnter(orig_OnEnter orig, global::EntityStates.Toolbot.BaseNailgunState self);
        public delegate void orig_FireBullet(global::EntityStates.Toolbot.BaseNailgunState self, Ray aimRay, int bulletCount, float spreadPitchScale, float spreadYawScale);
        public delegate void hook_FireBullet(orig_FireBullet orig, global::EntityStates.Toolbot.BaseNailgunState self, Ray aimRay, int bulletCount, float spreadPitchScale, float spreadYawScale);
        internal static readonly HookList<hook_OnEnter> onEnter = new HookList<hook_OnEnter>();
        internal static readonly HookList<hook_FireBullet> fireBullet = new HookList<hook_FireBullet>();
        public static event hook_OnEnter OnEnter { add => onEnter.Add(value); remove => onEnter.Remove(value); }
        public static event hook_FireBullet FireBullet { add => fireBullet.Add(value); remove => fireBullet.Remove(value); }
    }
}
