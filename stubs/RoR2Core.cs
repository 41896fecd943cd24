// Stand-in for the game (RoR2): bodies, health, teams, skills, entity state machines and the
// entity states the mod builds on (EntityStates, EntityStates.Toolbot). The game's rules are kept
// plain: damage lowers health, skills spend stock and recharge, states run on their machine.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using System.Runtime.CompilerServices;
using EntityStates;
using RoR2;
using RoR2.Skills;
using UnityEngine;
using UnityEngine.Networking;

namespace RoR2
{
    public enum TeamIndex : sbyte { None = -1, Neutral, Player, Monster }
    public struct TeamMask
    {
        public int mask;
        public bool HasTeam(TeamIndex team) => team >= 0 && (mask & 1 << (int)team) != 0;
        public static TeamMask GetEnemyTeams(TeamIndex team) => new TeamMask { mask = 7 & ~(1 << (int)team) & ~1 };
    }
    public static class TeamManager { public static bool IsTeamEnemy(TeamIndex a, TeamIndex b) => a != b && a != TeamIndex.Neutral && b != TeamIndex.Neutral; }
    public sealed class TeamComponent : MonoBehaviour { public TeamIndex teamIndex; }

    public sealed class BuffDef : ScriptableObject { }
    public static class RoR2Content { public static class Buffs { public static readonly BuffDef ArmorBoost = new BuffDef { name = "ArmorBoost" }; } }

    public sealed class CharacterBody : NetworkBehaviour
    {
        public string baseNameToken, subtitleNameToken; public Texture portraitIcon;
        public float baseMoveSpeed = 7, baseDamage = 12, baseCrit = 1, radius = .5f;
        public bool isBoss, isChampion;
        public CharacterMaster master;
        public float moveSpeed { get; private set; } = 7;
        /// <summary>
        /// Damage and crit here are the base values alone; the game's stat recalculation also adds
        /// level growth and item bonuses to them.
        /// </summary>
        public float damage => baseDamage; public float crit => baseCrit;
        public bool isSprinting;
        public readonly List<BuffDef> Buffs = new List<BuffDef>();
        public static event Action<CharacterBody> onBodyStartGlobal;
        public SkillLocator skillLocator => GetComponent<SkillLocator>();
        public CharacterMotor characterMotor => GetComponent<CharacterMotor>();
        public CharacterDirection characterDirection => GetComponent<CharacterDirection>();
        public InputBankTest inputBank => GetComponent<InputBankTest>();
        public TeamComponent teamComponent => GetComponent<TeamComponent>();
        public HealthComponent healthComponent => GetComponent<HealthComponent>();
        public ModelLocator modelLocator => GetComponent<ModelLocator>();
        public Inventory inventory => master ? master.inventory : null;
        public Vector3 footPosition => transform.position;
        public Vector3 corePosition => transform.position + Vector3.up;
        public Rigidbody rigidbody => GetComponent<Rigidbody>();
        void Start() { RecalculateStats(); onBodyStartGlobal?.Invoke(this); }
        /// <summary>
        /// Only move speed is recalculated here, and only from the sprint multiplier; the game's
        /// recalculation covers every stat and counts items, buffs and level.
        /// </summary>
        public void RecalculateStats() => moveSpeed = baseMoveSpeed * (isSprinting ? 1.45f : 1);
        /// <summary>
        /// Adds the buff on any peer with no server check, unlike the game's AddBuff, which acts
        /// only on the server.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        public void AddBuff(BuffDef buff) => On.RoR2.CharacterBody.addBuff.Wrap<On.RoR2.CharacterBody.orig_AddBuff_BuffDef>((s, b) => s.Buffs.Add(b), (h, o) => (s, b) => h(o, s, b))(this, buff);
        [MethodImpl(MethodImplOptions.NoInlining)]
        public void RemoveBuff(BuffDef buff) => On.RoR2.CharacterBody.removeBuff.Wrap<On.RoR2.CharacterBody.orig_RemoveBuff_BuffDef>((s, b) => s.Buffs.Remove(b), (h, o) => (s, b) => h(o, s, b))(this, buff);
    }

    public sealed class HealthComponent : MonoBehaviour
    {
        public float health = 100, fullHealth = 100, armor;
        /// <summary>
        /// Equals full health in this stub, with no shield added as the game adds it.
        /// </summary>
        public float fullCombinedHealth => fullHealth;
        public bool alive => health > 0;
        public CharacterBody body => GetComponent<CharacterBody>();
        public readonly List<DamageInfo> Taken = new List<DamageInfo>();
        public void TakeDamage(DamageInfo info)
        {
            if (!alive) { info.rejected = true; return; }
            float damage = info.damage;
            // Armour reduces damage as the game does, unless the hit bypasses it.
            if ((info.damageType & DamageType.BypassArmor) == 0) damage *= 100 / (100 + Math.Max(0, armor));
            health = Math.Max(0, health - damage); Taken.Add(info);
        }
        public void TakeDamageForce(Vector3 force, bool alwaysApply = false, bool disableAirControl = false) { var m = body ? body.characterMotor : null; if (m) m.velocity += force / Math.Max(1, m.mass); }
    }
    public sealed class HurtBox : MonoBehaviour { public HealthComponent healthComponent; }

    [Flags] public enum DamageType : uint { Generic = 0, BypassArmor = 2, BypassOneShotProtection = 256 }
    public sealed class DamageInfo
    {
        public GameObject attacker, inflictor; public float damage, procCoefficient = 1; public bool crit, rejected;
        public Vector3 position; public DamageType damageType;
    }

    public sealed class CharacterMotor : MonoBehaviour
    {
        public Vector3 velocity, moveDirection, rootMotion; public float mass = 100;
        // Moves the body by its velocity each fixed step, through the game's UpdateVelocity; a step
        // into another body's collider is not taken, unless IsColliderValidForCollisions says it
        // doesn't count.
        void FixedUpdate()
        {
            var v = velocity; UpdateVelocity(ref v, Time.fixedDeltaTime); velocity = v;
            var next = transform.position + (velocity + rootMotion) * Time.fixedDeltaTime; rootMotion = Vector3.zero;
            if (!Touching(next).Except(Touching(transform.position)).Any()) transform.position = next;
        }
        IEnumerable<Collider> Touching(Vector3 at) => GetComponent<CapsuleCollider>() is { } c
            ? Physics.OverlapCapsule(at + Vector3.up * c.radius, at + Vector3.up * (c.height - c.radius), c.radius, LayerIndex.defaultLayer.mask).Where(IsColliderValidForCollisions)
            : Enumerable.Empty<Collider>();
        [MethodImpl(MethodImplOptions.NoInlining)]
        public void UpdateVelocity(ref Vector3 currentVelocity, float deltaTime)
        {
            // The target velocity is taken at once and vertical speed is kept as it is, with no
            // acceleration or gravity, unlike the game's motor.
            On.RoR2.CharacterMotor.orig_UpdateVelocity orig = (CharacterMotor self, ref Vector3 v, float dt) =>
            { var target = self.moveDirection * (self.GetComponent<CharacterBody>() ? self.GetComponent<CharacterBody>().moveSpeed : 7); v = new Vector3(target.x, v.y, target.z); };
            On.RoR2.CharacterMotor.updateVelocity.Wrap(orig, (h, o) => (CharacterMotor s, ref Vector3 v, float dt) => h(o, s, ref v, dt))(this, ref currentVelocity, deltaTime);
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        public bool IsColliderValidForCollisions(Collider collider) =>
            On.RoR2.CharacterMotor.isColliderValid.Wrap<On.RoR2.CharacterMotor.orig_IsColliderValidForCollisions>((s, c) => c && !c.isTrigger && c.gameObject != s.gameObject, (h, o) => (s, c) => h(o, s, c))(this, collider);
    }
    public sealed class CharacterDirection : MonoBehaviour { public Vector3 forward { get => transform.forward; set { value.y = 0; if (value.sqrMagnitude > 1e-6f) transform.forward = value; } } }
    public sealed class InputBankTest : MonoBehaviour, ISyncedFromOwner
    {
        public Vector3 aimDirection = Vector3.forward, moveVector;
        public Vector3 aimOrigin => transform.position + Vector3.up * 1.5f;
    }
    public sealed class ModelLocator : MonoBehaviour { public Transform modelTransform; }
    public sealed class CharacterModel : MonoBehaviour
    {
        public struct RendererInfo { public Renderer renderer; public Material defaultMaterial; public UnityEngine.Rendering.ShadowCastingMode defaultShadowCastingMode; public bool ignoreOverlays; }
        public struct LightInfo { public Light light; }
        public RendererInfo[] baseRendererInfos = new RendererInfo[0];
    }
    public sealed class Light : Behaviour { }
    public sealed class SkinDef : ScriptableObject
    {
        public string nameToken; public Sprite icon; public GameObject rootObject; public SkinDef[] baseSkins; public SkinDefParams skinDefParams;
    }
    public sealed class SkinDefParams : ScriptableObject
    {
        public struct MeshReplacement { public Renderer renderer; public Mesh mesh; }
        public struct GameObjectActivation { }
        public struct ProjectileGhostReplacement { }
        public struct MinionSkinReplacement { }
        public CharacterModel.RendererInfo[] rendererInfos; public MeshReplacement[] meshReplacements; public GameObjectActivation[] gameObjectActivations;
        public ProjectileGhostReplacement[] projectileGhostReplacements; public MinionSkinReplacement[] minionSkinReplacements; public CharacterModel.LightInfo[] lightReplacements;
    }
    public sealed class ModelSkinController : Behaviour { public SkinDef[] skins = new SkinDef[0]; }

    public enum InterruptPriority { Any, Skill, PrioritySkill, Pain, Stun, Frozen, Vehicle, Death }
    public struct SerializableEntityStateType
    {
        public Type stateType { get; private set; }
        public SerializableEntityStateType(Type type) { stateType = type; }
    }

    public sealed class EntityStateMachine : MonoBehaviour
    {
        public string customName = "";
        public SerializableEntityStateType initialStateType, mainStateType;
        public EntityState state { get; private set; }
        EntityState nextState;
        void Awake() { if (state == null && initialStateType.stateType != null) SetState(EntityState.Instantiate(initialStateType)); }
        public void SetState(EntityState next)
        {
            nextState = null; state?.OnExit();
            state = next; next.outer = this; next.OnEnter();
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        public void SetNextState(EntityState next) =>
            On.RoR2.EntityStateMachine.setNextState.Wrap<On.RoR2.EntityStateMachine.orig_SetNextState>((s, n) => { n.outer = s; s.nextState = n; }, (h, o) => (s, n) => h(o, s, n))(this, next);
        public void SetNextStateToMain() => SetNextState(EntityState.Instantiate(mainStateType));
        public bool SetInterruptState(EntityState next, InterruptPriority priority)
        {
            if (state != null && state.GetMinimumInterruptPriority() > priority) return false;
            SetNextState(next); return true;
        }
        void FixedUpdate() { if (nextState != null) SetState(nextState); state?.FixedUpdate(); if (nextState != null) SetState(nextState); }
        void Update() => state?.Update();
        void OnDestroy() => state?.OnExit();
        public static EntityStateMachine FindByCustomName(GameObject g, string name) => g.GetComponents<EntityStateMachine>().FirstOrDefault(m => m.customName == name);
    }
    public sealed class NetworkStateMachine : NetworkBehaviour { [SerializeField] private EntityStateMachine[] stateMachines = new EntityStateMachine[0]; }

    // The owner's client runs its skills and chooses their variants (its loadout).
    public sealed class GenericSkill : MonoBehaviour, ISyncedFromOwner
    {
        [SerializeField] private SkillFamily _skillFamily;
        public string skillName;
        public int stock; public float rechargeStopwatch; public int variantIndex;
        // Whether the skill's key is held down now.
        public bool Held;
        public SkillFamily skillFamily => _skillFamily;
        public SkillDef skillDef => _skillFamily && _skillFamily.variants.Length > 0 ? _skillFamily.variants[Math.Min(variantIndex, _skillFamily.variants.Length - 1)].skillDef : null;
        public CharacterBody characterBody => GetComponent<CharacterBody>();
        public int maxStock => skillDef ? skillDef.baseMaxStock : 0;
        void Start() => stock = maxStock;
        /// <summary>
        /// Returns the base interval with no cooldown reduction, unlike the game's, which scales it
        /// by the body's cooldown modifiers.
        /// </summary>
        public float CalculateFinalRechargeInterval() => skillDef ? skillDef.baseRechargeInterval : 0;
        void FixedUpdate()
        {
            if (!skillDef || stock >= maxStock) return;
            if (skillDef.beginSkillCooldownOnSkillEnd)
            {
                var machine = EntityStateMachine.FindByCustomName(gameObject, skillDef.activationStateMachineName);
                if (machine && machine.state != null && machine.state.GetType() == skillDef.activationState.stateType) return;
            }
            rechargeStopwatch += Time.fixedDeltaTime;
            if (rechargeStopwatch >= CalculateFinalRechargeInterval()) { rechargeStopwatch = 0; stock++; }
        }
        public bool IsReady() => skillDef && skillDef.IsReady(this);
        // Runs the skill as a person pressing its key does, when it is ready.
        public bool ExecuteIfReady()
        {
            if (!IsReady()) return false;
            var machine = EntityStateMachine.FindByCustomName(gameObject, skillDef.activationStateMachineName);
            if (!machine) return false;
            var state = EntityState.Instantiate(skillDef.activationState);
            if (state is ISkillState skill) skill.activatorSkillSlot = this;
            if (!machine.SetInterruptState(state, skillDef.interruptPriority)) return false;
            // Sprinting is not cancelled here even when cancelSprintingOnActivation is set, as the
            // game's skill activation does.
            stock -= skillDef.stockToConsume;
            return true;
        }
    }
    public sealed class SkillLocator : MonoBehaviour
    {
        public struct PassiveSkill { public bool enabled; public string skillNameToken, skillDescriptionToken; public Sprite icon; }
        public GenericSkill primary, secondary, utility, special;
        public PassiveSkill passiveSkill;
    }
}

namespace RoR2.Skills
{
    public class SkillDef : ScriptableObject
    {
        public string skillName, skillNameToken, skillDescriptionToken, activationStateMachineName;
        public Sprite icon; public SerializableEntityStateType activationState;
        public int baseMaxStock = 1, requiredStock = 1, stockToConsume = 1;
        public float baseRechargeInterval;
        public bool beginSkillCooldownOnSkillEnd, cancelSprintingOnActivation = true, mustKeyPress, isCombatSkill = true;
        public InterruptPriority interruptPriority = InterruptPriority.Any;
        public virtual bool IsReady(GenericSkill skillSlot) => skillSlot.stock >= requiredStock;
    }
    public class ToolbotWeaponSkillDef : SkillDef { public int animatorWeaponIndex; }
    public sealed class SkillFamily : ScriptableObject
    {
        public struct Variant { public SkillDef skillDef; }
        public Variant[] variants = new Variant[0];
    }
}

namespace EntityStates
{
    public interface ISkillState { GenericSkill activatorSkillSlot { get; set; } }
    public class EntityState
    {
        public EntityStateMachine outer;
        public float fixedAge, age;
        public static EntityState Instantiate(SerializableEntityStateType type) => (EntityState)Activator.CreateInstance(type.stateType);
        public GameObject gameObject => outer.gameObject;
        public Transform transform => outer.transform;
        public T GetComponent<T>() => outer.GetComponent<T>();
        public CharacterBody characterBody => outer.GetComponent<CharacterBody>();
        public SkillLocator skillLocator => outer.GetComponent<SkillLocator>();
        public InputBankTest inputBank => outer.GetComponent<InputBankTest>();
        public CharacterMotor characterMotor => outer.GetComponent<CharacterMotor>();
        public CharacterDirection characterDirection => outer.GetComponent<CharacterDirection>();
        public HealthComponent healthComponent => outer.GetComponent<HealthComponent>();
        public bool isAuthority => !outer.GetComponent<NetworkIdentity>() || outer.GetComponent<NetworkIdentity>().hasAuthority;
        public virtual void OnEnter() { }
        public virtual void OnExit() { }
        public virtual void FixedUpdate() => fixedAge += Time.fixedDeltaTime;
        public virtual void Update() => age += Time.deltaTime;
        public virtual void OnSerialize(NetworkWriter writer) { }
        public virtual void OnDeserialize(NetworkReader reader) { }
        public virtual InterruptPriority GetMinimumInterruptPriority() => InterruptPriority.Any;
        protected float GetDeltaTime() => Time.fixedDeltaTime;
        [MethodImpl(MethodImplOptions.NoInlining)]
        protected Animator GetModelAnimator() =>
            On.EntityStates.EntityState.getModelAnimator.Wrap<On.EntityStates.EntityState.orig_GetModelAnimator>(s => s.characterBody && s.characterBody.modelLocator && s.characterBody.modelLocator.modelTransform ? s.characterBody.modelLocator.modelTransform.GetComponent<Animator>() : null, (h, o) => s => h(o, s))(this);
        [MethodImpl(MethodImplOptions.NoInlining)]
        protected bool TryGetModelAnimator(out Animator animator)
        {
            On.EntityStates.EntityState.orig_TryGetModelAnimator orig = (EntityState s, out Animator a) => { a = s.GetModelAnimator(); return a; };
            return On.EntityStates.EntityState.tryGetModelAnimator.Wrap(orig, (h, o) => (EntityState s, out Animator a) => h(o, s, out a))(this, out animator);
        }
        public Animator ModelAnimator => GetModelAnimator();
    }
    public class BaseState : EntityState { public float damageStat => characterBody ? characterBody.damage : 0; }
    public class BaseSkillState : BaseState, ISkillState { public GenericSkill activatorSkillSlot { get; set; } }
    public class Idle : EntityState { }
    public class BaseCharacterMain : BaseState { }
    public class GenericCharacterMain : BaseState
    {
        public override void FixedUpdate() { base.FixedUpdate(); if (isAuthority && inputBank && characterMotor) characterMotor.moveDirection = inputBank.moveVector; }
    }
    public class GenericBulletBaseState : BaseSkillState
    {
        public float baseDuration = .5f, damageCoefficient = 6, procCoefficient = 1, maxDistance = 1000;
        public string muzzleName = "MuzzleLeft";
        public GameObject tracerEffectPrefab;
        public bool fired;
        [MethodImpl(MethodImplOptions.NoInlining)]
        public override void OnEnter() => On.EntityStates.GenericBulletBaseState.onEnter.Wrap<On.EntityStates.GenericBulletBaseState.orig_OnEnter>(s => s.Enter(), (h, o) => s => h(o, s))(this);
        /// <summary>
        /// Fires on every instance regardless of isAuthority, while the game fires the bullet only
        /// on the authority.
        /// </summary>
        void Enter() { base.OnEnter(); FireBullet(new Ray(inputBank ? inputBank.aimOrigin : transform.position, inputBank ? inputBank.aimDirection : transform.forward)); }
        [MethodImpl(MethodImplOptions.NoInlining)]
        protected void FireBullet(Ray aim) => On.EntityStates.GenericBulletBaseState.fireBullet.Wrap<On.EntityStates.GenericBulletBaseState.orig_FireBullet>((s, r) => s.Fire(r), (h, o) => (s, r) => h(o, s, r))(this, aim);
        void Fire(Ray aim) { fired = true; new BulletAttack { owner = gameObject, origin = aim.origin, aimVector = aim.direction, damage = damageStat * damageCoefficient, procCoefficient = procCoefficient, maxDistance = maxDistance, tracerEffectPrefab = tracerEffectPrefab, muzzleName = muzzleName }.Fire(); }
        public override void FixedUpdate() { base.FixedUpdate(); if (isAuthority && fixedAge >= baseDuration) outer.SetNextStateToMain(); }
    }
}

namespace EntityStates.Toolbot
{
    public interface IToolbotPrimarySkillState : ISkillState
    {
        Transform muzzleTransform { get; set; } string muzzleName { get; set; } int currentHand { get; set; } bool isInDualWield { get; set; }
    }
    public class BaseNailgunState : BaseSkillState, IToolbotPrimarySkillState
    {
        public static float damageCoefficient = .7f, procCoefficient = .6f, maxDistance = 1000;
        public static GameObject tracerEffectPrefab;
        public Transform muzzleTransform { get; set; } public string muzzleName { get; set; } = "MuzzleNailgun";
        public int currentHand { get; set; } public bool isInDualWield { get; set; }
        [MethodImpl(MethodImplOptions.NoInlining)]
        public override void OnEnter() => On.EntityStates.Toolbot.BaseNailgunState.onEnter.Wrap<On.EntityStates.Toolbot.BaseNailgunState.orig_OnEnter>(s => s.Enter(), (h, o) => s => h(o, s))(this);
        void Enter() => base.OnEnter();
        [MethodImpl(MethodImplOptions.NoInlining)]
        protected void FireBullet(Ray aimRay, int bulletCount, float spreadPitchScale, float spreadYawScale) =>
            On.EntityStates.Toolbot.BaseNailgunState.fireBullet.Wrap<On.EntityStates.Toolbot.BaseNailgunState.orig_FireBullet>((s, r, n, p, y) => s.Fire(r, n), (h, o) => (s, r, n, p, y) => h(o, s, r, n, p, y))(this, aimRay, bulletCount, spreadPitchScale, spreadYawScale);
        void Fire(Ray aim, int count)
        {
            for (int i = 0; i < count; i++)
                new BulletAttack { owner = gameObject, origin = aim.origin, aimVector = aim.direction, damage = damageStat * damageCoefficient, procCoefficient = procCoefficient, maxDistance = maxDistance, tracerEffectPrefab = tracerEffectPrefab, muzzleName = muzzleName }.Fire();
        }
    }
    // Fires one nail per fixed step while the key is held; on release the gun fires its final burst.
    public class FireNailgun : BaseNailgunState
    {
        public override void FixedUpdate()
        {
            base.FixedUpdate();
            if (!isAuthority) return;
            FireBullet(new Ray(inputBank.aimOrigin, inputBank.aimDirection), 1, 1, 1);
            if (!activatorSkillSlot || !activatorSkillSlot.Held) outer.SetNextState(new NailgunFinalBurst { activatorSkillSlot = activatorSkillSlot });
        }
    }
    public class NailgunFinalBurst : BaseNailgunState
    {
        public static int finalBurstBulletCount = 12;
        public override void OnEnter() { base.OnEnter(); if (isAuthority) FireBullet(new Ray(inputBank.aimOrigin, inputBank.aimDirection), finalBurstBulletCount, 1, 1); }
        public override void FixedUpdate() { base.FixedUpdate(); if (isAuthority && fixedAge >= .3f) outer.SetNextStateToMain(); }
    }
    public class FireSpear : GenericBulletBaseState, IToolbotPrimarySkillState
    {
        public static GameObject rebarTracer;
        public FireSpear() => tracerEffectPrefab = rebarTracer;
        public Transform muzzleTransform { get; set; } string IToolbotPrimarySkillState.muzzleName { get => muzzleName; set => muzzleName = value; }
        public int currentHand { get; set; } public bool isInDualWield { get; set; }
    }
    public abstract class ToolbotStanceBase : BaseState { public abstract GenericSkill GetCurrentPrimarySkill(); }
    public class ToolbotStanceA : ToolbotStanceBase { public override GenericSkill GetCurrentPrimarySkill() => skillLocator.primary; }
    // The robot's dash: a burst of speed with an armour buff for its duration.
    public class ToolbotDash : BaseCharacterMain
    {
        public float baseDuration = 2.2f, speedMultiplier = 2.2f;
        public GameObject startEffectPrefab, endEffectPrefab;
        /// <summary>
        /// Adds the buff with no server check, and the state never moves the body: speedMultiplier
        /// is not read here, while the game's dash drives the body forward for its duration.
        /// </summary>
        public override void OnEnter() { base.OnEnter(); if (characterBody) characterBody.AddBuff(RoR2Content.Buffs.ArmorBoost); }
        public override void FixedUpdate() { base.FixedUpdate(); if (isAuthority && fixedAge >= baseDuration) outer.SetNextStateToMain(); }
        public override void OnExit() { if (characterBody) characterBody.RemoveBuff(RoR2Content.Buffs.ArmorBoost); base.OnExit(); }
    }
}

// The game keeps its child locator outside its namespace.
public sealed class ChildLocator : MonoBehaviour
{
    public Transform[] children = new Transform[0];
    /// <summary>
    /// Matches a child by its transform name, while the game's locator looks up a name stored with
    /// each transform, which need not be the transform's own name.
    /// </summary>
    public Transform FindChild(string name) => children.FirstOrDefault(c => c && c.name == name);
}
