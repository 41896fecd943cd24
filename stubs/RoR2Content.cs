// Stand-in for the game (RoR2): content loading (ContentManager, content packs and their
// providers) and the robot survivor's assets that the game hands out by address (GameAssets): a
// body prefab with its skills, state machines and a plain skinned model, its survivor definition
// and the ghost material.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using EntityStates;
using EntityStates.Toolbot;
using RoR2.Skills;
using UnityEngine;
using UnityEngine.Networking;

namespace RoR2.ContentManagement
{
    public sealed class NamedAssetCollection<T> : IEnumerable<T>
    {
        readonly List<T> items = new List<T>();
        public void Add(params T[] values) => items.AddRange(values);
        public int Count => items.Count;
        public T this[int i] => items[i];
        public IEnumerator<T> GetEnumerator() => items.GetEnumerator();
        IEnumerator IEnumerable.GetEnumerator() => GetEnumerator();
    }
    public sealed class ContentPack
    {
        public string identifier;
        public readonly NamedAssetCollection<GameObject> bodyPrefabs = new NamedAssetCollection<GameObject>();
        public readonly NamedAssetCollection<SurvivorDef> survivorDefs = new NamedAssetCollection<SurvivorDef>();
        public readonly NamedAssetCollection<SkillDef> skillDefs = new NamedAssetCollection<SkillDef>();
        public readonly NamedAssetCollection<SkillFamily> skillFamilies = new NamedAssetCollection<SkillFamily>();
        public readonly NamedAssetCollection<Type> entityStateTypes = new NamedAssetCollection<Type>();
        public readonly NamedAssetCollection<EffectDef> effectDefs = new NamedAssetCollection<EffectDef>();
        public readonly NamedAssetCollection<ItemDef> itemDefs = new NamedAssetCollection<ItemDef>();
        public static void Copy(ContentPack from, ContentPack to)
        {
            to.identifier = from.identifier;
            to.bodyPrefabs.Add(from.bodyPrefabs.ToArray()); to.survivorDefs.Add(from.survivorDefs.ToArray()); to.skillDefs.Add(from.skillDefs.ToArray());
            to.skillFamilies.Add(from.skillFamilies.ToArray()); to.entityStateTypes.Add(from.entityStateTypes.ToArray()); to.effectDefs.Add(from.effectDefs.ToArray()); to.itemDefs.Add(from.itemDefs.ToArray());
        }
    }
    public abstract class ProgressArgs { public float progress; public void ReportProgress(float value) => progress = value; }
    public sealed class LoadStaticContentAsyncArgs : ProgressArgs { }
    public sealed class GetContentPackAsyncArgs : ProgressArgs { public ContentPack output = new ContentPack(); }
    public sealed class FinalizeAsyncArgs : ProgressArgs { }
    public interface IContentPackProvider
    {
        string identifier { get; }
        IEnumerator LoadStaticContentAsync(LoadStaticContentAsyncArgs args);
        IEnumerator GenerateContentPackAsync(GetContentPackAsyncArgs args);
        IEnumerator FinalizeAsync(FinalizeAsyncArgs args);
    }
    public static class ContentManager
    {
        public delegate void AddContentPackProviderDelegate(IContentPackProvider provider);
        public delegate void CollectContentPackProvidersDelegate(AddContentPackProviderDelegate addContentPackProvider);
        public static event CollectContentPackProvidersDelegate collectContentPackProviders;
        public static readonly List<ContentPack> allLoadedContentPacks = new List<ContentPack>();
        /// <summary>
        /// All of a provider's steps run here at once: a nested enumerator is stepped through in
        /// place, and any other value it yields, such as a wait, is passed over rather than waited
        /// for, whereas the game spreads content loading over frames.
        /// </summary>
        static void Run(IEnumerator steps) { while (steps.MoveNext()) if (steps.Current is IEnumerator inner) Run(inner); }
        // Loads the content of every provider the mods hand in, as the game does at start, and
        // enters it in the catalogues.
        public static void LoadContent()
        {
            var providers = new List<IContentPackProvider>();
            collectContentPackProviders?.Invoke(providers.Add);
            foreach (var provider in providers)
            {
                Run(provider.LoadStaticContentAsync(new LoadStaticContentAsyncArgs()));
                var args = new GetContentPackAsyncArgs();
                Run(provider.GenerateContentPackAsync(args));
                Run(provider.FinalizeAsync(new FinalizeAsyncArgs()));
                args.output.identifier = provider.identifier;
                // Only item definitions are entered in a catalogue in this stub; the game builds
                // its body, survivor, skill and other catalogues from every loaded content pack as
                // well.
                foreach (var item in args.output.itemDefs) ItemCatalog.Add(item);
                allLoadedContentPacks.Add(args.output);
            }
        }
    }
}

namespace RoR2
{
    public static class GameAssets
    {
        static readonly Dictionary<string, object> assets = new Dictionary<string, object>();
        /// <summary>
        /// An address that is not one of the three built below, or a null one, gives null in this
        /// stub; loading an unknown key through Unity's Addressables instead gives a failed
        /// operation with an InvalidKeyException.
        /// </summary>
        public static object Find(string key)
        {
            if (assets.Count == 0) Make();
            return key != null && assets.TryGetValue(key, out var asset) ? asset : null;
        }
        public static readonly string[] Bones = { "root", "stomach", "chest", "head", "upper_arm.l", "lower_arm.l", "toolbase", "nailgun.base", "nailgun.barrel", "speargun.base", "speargun.barrel", "upper_arm.r", "lower_arm.r", "hand.r", "thigh.l", "thigh.r" };
        static SkillDef Skill<T>(string name, string machine, int weapon = -1, float recharge = 0, int consume = 1) where T : EntityState
        {
            var def = weapon >= 0 ? ScriptableObject.CreateInstance<ToolbotWeaponSkillDef>() : ScriptableObject.CreateInstance<SkillDef>();
            if (def is ToolbotWeaponSkillDef w) w.animatorWeaponIndex = weapon;
            def.name = def.skillName = name; def.activationState = new SerializableEntityStateType(typeof(T)); def.activationStateMachineName = machine;
            def.baseRechargeInterval = recharge; def.stockToConsume = consume; def.requiredStock = consume; def.interruptPriority = InterruptPriority.Skill;
            return def;
        }
        static GenericSkill Slot(GameObject body, string name, params SkillDef[] variants)
        {
            var slot = body.AddComponent<GenericSkill>(); slot.skillName = name;
            var family = ScriptableObject.CreateInstance<SkillFamily>(); family.name = name + "Family";
            family.variants = variants.Select(v => new SkillFamily.Variant { skillDef = v }).ToArray();
            typeof(GenericSkill).GetField("_skillFamily", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).SetValue(slot, family);
            return slot;
        }
        static EntityStateMachine Machine(GameObject body, string name, Type initial, Type main)
        {
            var m = body.AddComponent<EntityStateMachine>(); m.customName = name;
            m.initialStateType = new SerializableEntityStateType(initial); m.mainStateType = new SerializableEntityStateType(main);
            return m;
        }
        // A plain skinned model: one quad a bone, each vertex weighted wholly to its bone.
        public static GameObject Model(string name)
        {
            var model = new GameObject(name);
            var animator = model.AddComponent<Animator>();
            animator.runtimeAnimatorController = new RuntimeAnimatorController
            {
                name = "animToolbot", layers = new[] { "Body", "Stance, Override", "Gesture, Additive" },
                parameters = new[] { ("aimPitchCycle", AnimatorControllerParameterType.Float), ("weaponStance", AnimatorControllerParameterType.Int), ("isFiringNailgun", AnimatorControllerParameterType.Bool), ("walkSpeed", AnimatorControllerParameterType.Float), ("isGrounded", AnimatorControllerParameterType.Bool) }
                    .Select(p => new AnimatorControllerParameter { name = p.Item1, type = p.Item2 }).ToArray(),
            };
            var armature = new GameObject("ToolbotArmature").transform; armature.SetParent(model.transform, false);
            var bones = new Transform[Bones.Length];
            for (int i = 0; i < Bones.Length; i++)
            {
                bones[i] = new GameObject(Bones[i]).transform;
                bones[i].SetParent(i == 0 ? armature : bones[Bones[i].Contains(".barrel") ? i - 1 : Bones[i].Contains("lower_arm") || Bones[i] == "toolbase" || Bones[i] == "hand.r" ? i - 1 : Bones[i].StartsWith("nailgun") || Bones[i].StartsWith("speargun") ? 6 : 0], false);
                bones[i].localPosition = new Vector3(Bones[i].EndsWith(".l") ? -.5f : Bones[i].EndsWith(".r") ? .5f : 0, i == 0 ? 0 : .3f, 0);
            }
            var mesh = new Mesh { name = "meshToolbot" };
            var vertices = new List<Vector3>(); var weights = new List<BoneWeight>(); var triangles = new List<int>();
            for (int i = 0; i < bones.Length; i++)
            {
                var at = bones[i].position; int first = vertices.Count;
                vertices.AddRange(new[] { at, at + new Vector3(.2f, 0), at + new Vector3(.2f, .2f), at + new Vector3(0, .2f) });
                for (int k = 0; k < 4; k++) weights.Add(new BoneWeight { boneIndex0 = i, weight0 = 1 });
                triangles.AddRange(new[] { first, first + 1, first + 2, first, first + 2, first + 3 });
            }
            mesh.vertices = vertices.ToArray(); mesh.normals = vertices.Select(v => Vector3.forward).ToArray(); mesh.boneWeights = weights.ToArray();
            mesh.bindposes = bones.Select(b => b.worldToLocalMatrix * model.transform.localToWorldMatrix).ToArray();
            mesh.SetTriangles(triangles, 0);
            var skin = new GameObject("ToolbotMesh").AddComponent<SkinnedMeshRenderer>(); skin.transform.SetParent(model.transform, false);
            var material = new Material((Shader)null) { name = "matToolbot" };
            skin.sharedMesh = mesh; skin.bones = bones; skin.rootBone = bones[0]; skin.sharedMaterials = new[] { material };
            var characterModel = model.AddComponent<CharacterModel>();
            characterModel.baseRendererInfos = new[] { new CharacterModel.RendererInfo { renderer = skin, defaultMaterial = material } };
            var skins = model.AddComponent<ModelSkinController>(); skins.skins = new[] { ScriptableObject.CreateInstance<SkinDef>() };
            var locator = model.AddComponent<ChildLocator>();
            locator.children = new[] { "MuzzleNailgun", "MuzzleSpear", "DualWieldMuzzleL", "DualWieldMuzzleR" }.Select((n, i) =>
            { var t = new GameObject(n).transform; t.SetParent(bones[i < 2 ? 8 : i == 2 ? 5 : 12], false); return t; }).ToArray();
            return model;
        }
        static void Make()
        {
            Engine.buildingPrefabs = true;
            try
            {
                BaseNailgunState.tracerEffectPrefab = new GameObject("TracerToolbotNails");
                FireSpear.rebarTracer = new GameObject("TracerToolbotRebar");
                var body = new GameObject("ToolbotBody");
                body.AddComponent<NetworkIdentity>();
                var character = body.AddComponent<CharacterBody>(); character.baseNameToken = "TOOLBOT_BODY_NAME";
                body.AddComponent<TeamComponent>().teamIndex = TeamIndex.Player;
                body.AddComponent<HealthComponent>().fullHealth = 200; body.GetComponent<HealthComponent>().health = 200;
                body.AddComponent<CharacterMotor>(); body.AddComponent<CharacterDirection>(); body.AddComponent<InputBankTest>();
                var capsule = body.AddComponent<CapsuleCollider>(); capsule.center = Vector3.up; capsule.radius = .5f; capsule.height = 2; body.layer = LayerIndex.defaultLayer.intVal;
                body.AddComponent<EquipmentSlot>(); body.AddComponent<Interactor>();
                var model = Model("mdlToolbot"); model.transform.SetParent(body.transform, false);
                body.AddComponent<ModelLocator>().modelTransform = model.transform;
                var hurt = new GameObject("HurtBox").AddComponent<HurtBox>(); hurt.transform.SetParent(model.transform, false);
                hurt.healthComponent = body.GetComponent<HealthComponent>(); hurt.gameObject.layer = LayerIndex.entityPrecise.intVal;
                var box = hurt.gameObject.AddComponent<BoxCollider>(); box.center = Vector3.up; box.size = new Vector3(1, 2, 1);
                var locator = body.AddComponent<SkillLocator>();
                var nailgun = Skill<FireNailgun>("ToolbotBodyFireNailgun", "Weapon", 0, 0, 0);
                var spear = Skill<FireSpear>("ToolbotBodyFireSpear", "Weapon", 1, 1.5f);
                locator.primary = Slot(body, "Primary", nailgun, spear);
                // The secondary skill enters Idle here, so using it changes nothing; in the game
                // this skill enters its own Toolbot aiming state.
                locator.secondary = Slot(body, "Secondary", Skill<Idle>("ToolbotBodyStunDrone", "Weapon", -1, 3));
                locator.utility = Slot(body, "Utility", Skill<ToolbotDash>("ToolbotBodyToolbotDash", "Body", -1, 7));
                // The special skill also enters Idle here, so no stance swap happens; in the game
                // this skill enters its own Toolbot state that switches weapons.
                locator.special = Slot(body, "Special", Skill<Idle>("ToolbotBodySwap", "Stance", -1, 1));
                Slot(body, "PrimaryAlternate", nailgun, spear);
                var machines = new[] { Machine(body, "Body", typeof(GenericCharacterMain), typeof(GenericCharacterMain)), Machine(body, "Weapon", typeof(Idle), typeof(Idle)), Machine(body, "Stance", typeof(ToolbotStanceA), typeof(ToolbotStanceA)) };
                var network = body.AddComponent<NetworkStateMachine>();
                typeof(NetworkStateMachine).GetField("stateMachines", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).SetValue(network, machines);
                var survivor = ScriptableObject.CreateInstance<SurvivorDef>();
                survivor.name = survivor.cachedName = "Toolbot"; survivor.bodyPrefab = body; survivor.displayPrefab = Model("ToolbotDisplay"); survivor.displayNameToken = "TOOLBOT_BODY_NAME";
                var ghost = new Material((Shader)null) { name = "matGhostEffect" };
                ghost.SetColor("_TintColor", new Color(.8f, .4f, .2f, .5f));
                assets["RoR2/Base/Toolbot/ToolbotBody.prefab"] = body;
                assets["RoR2/Base/Toolbot/Toolbot.asset"] = survivor;
                assets["RoR2/Base/Common/VFX/matGhostEffect.mat"] = ghost;
            }
            finally { Engine.buildingPrefabs = false; }
        }
    }
}
