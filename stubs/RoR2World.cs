// Stand-in for the game (RoR2): the run, masters and players, the camera rig, searches, bullets,
// effects, teleports, language, and the pause screen. Plain rules that do the work on the objects
// present; nothing is rendered.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.CompilerServices;
using UnityEngine;
using UnityEngine.Networking;

namespace RoR2
{
    public enum DifficultyIndex { Easy, Normal, Hard }
    public sealed class Run : NetworkBehaviour
    {
        public static Run instance;
        public bool isGameOverServer; public DifficultyIndex selectedDifficulty = DifficultyIndex.Normal; public float ambientLevel = 1;
        void OnEnable() => instance = this;
        void OnDisable() { if (instance == this) instance = null; }
        public struct FixedTimeStamp { public readonly float t; public FixedTimeStamp(float t) { this.t = t; } public static FixedTimeStamp now => new FixedTimeStamp(Time.fixedTime); }
    }

    public sealed class CharacterMaster : NetworkBehaviour
    {
        public GameObject bodyPrefab; public uint money;
        GameObject body;
        // Synced to clients by its network id, as the game does.
        public GameObject bodyInstanceObject { get => body; set { body = value; SetDirtyBit(1); } }
        public override bool OnSerialize(NetworkWriter writer, bool initialState) { writer.Write(body ? body.GetComponent<NetworkIdentity>().netId : default); return true; }
        public override void OnDeserialize(NetworkReader reader, bool initialState) => body = ClientScene.FindLocalObject(reader.ReadNetworkId());
        public Inventory inventory => GetComponent<Inventory>();
        public CharacterBody GetBody() => bodyInstanceObject ? bodyInstanceObject.GetComponent<CharacterBody>() : null;
        // Makes a live body from the prefab at a point, owned by this master (and controlled by its
        // player's client, if it has one).
        public CharacterBody SpawnBody(Vector3 position, Quaternion rotation)
        {
            var made = UnityEngine.Object.Instantiate(bodyPrefab, position, rotation);
            bodyInstanceObject = made; var body = made.GetComponent<CharacterBody>(); body.master = this;
            var player = GetComponent<PlayerCharacterMasterController>();
            if (player && player.networkUser && player.networkUser.connectionToClient != null) NetworkServer.SpawnWithClientAuthority(made, player.networkUser.connectionToClient);
            else NetworkServer.Spawn(made);
            return body;
        }
    }
    // The game's part of a local player's input: each frame the held W/A/S/D walk the body the
    // player controls (W +z, D +x, as the start's camera faces +z), unless the desktop has taken the
    // input.
    public sealed class PlayerCharacterMasterController : NetworkBehaviour
    {
        public NetworkUser networkUser;
        void Update()
        {
            var body = networkUser && networkUser.localUser != null ? networkUser.localUser.cachedBody : null;
            if (!body || !body.hasAuthority || !body.inputBank) return;
            body.inputBank.moveVector = EthranetExplorer.DesktopInputScope.Open > 0 ? Vector3.zero : new Vector3(Key(KeyCode.D) - Key(KeyCode.A), 0, Key(KeyCode.W) - Key(KeyCode.S)).normalized;
        }
        static int Key(KeyCode key) => Input.GetKey(key) ? 1 : 0;
    }
    public sealed class LocalUser
    {
        public CharacterBody cachedBody => currentNetworkUser && currentNetworkUser.master ? currentNetworkUser.master.GetBody() : null;
        public NetworkUser currentNetworkUser; public CameraRigController cameraRigController; public RoR2.UI.PauseScreenController pauseScreenController;
    }
    public sealed class NetworkUser : NetworkBehaviour
    {
        public static readonly List<NetworkUser> localPlayers = new List<NetworkUser>();
        public static IReadOnlyList<NetworkUser> readOnlyLocalPlayersList => localPlayers;
        public LocalUser localUser; public CharacterMaster master;
        public new NetworkConnection connectionToClient;
    }

    public struct CameraState { public Vector3 position; public Quaternion rotation; public float fov; }
    public interface ICameraStateProvider
    {
        void GetCameraState(CameraRigController cameraRigController, ref CameraState cameraState);
        bool IsUserLookAllowed(CameraRigController cameraRigController);
        bool IsUserControlAllowed(CameraRigController cameraRigController);
        bool IsHudAllowed(CameraRigController cameraRigController);
    }
    // Follows its target unless a camera override is set; the override's state is what it shows.
    public sealed class CameraRigController : MonoBehaviour
    {
        public Camera sceneCam; public GameObject target;
        public CameraState currentCameraState;
        ICameraStateProvider overrideCam;
        public CameraState previousState;
        /// <summary>
        /// The lerp duration is ignored and the switch is immediate, whereas the game blends from
        /// the old camera state to the override over that time.
        /// </summary>
        public void SetOverrideCam(ICameraStateProvider provider, float lerpDuration = 1) => overrideCam = provider;
        public bool IsOverrideCam(ICameraStateProvider provider) => overrideCam == provider;
        public bool hasOverride => overrideCam != null;
        public void SetCameraState(CameraState state) => currentCameraState = state;
        public void UpdatePreviousCameraState(Vector3 position, Quaternion rotation) { previousState.position = position; previousState.rotation = rotation; }
        void LateUpdate()
        {
            if (overrideCam != null) overrideCam.GetCameraState(this, ref currentCameraState);
            else if (target) { currentCameraState.position = target.transform.position + Vector3.up * 3 - target.transform.forward * 6; currentCameraState.rotation = target.transform.rotation; }
            if (sceneCam) { sceneCam.transform.position = currentCameraState.position; sceneCam.transform.rotation = currentCameraState.rotation; }
        }
    }

    public struct LayerIndex
    {
        public int intVal;
        public LayerMask mask => 1 << intVal;
        public static readonly LayerIndex world = new LayerIndex { intVal = 11 }, entityPrecise = new LayerIndex { intVal = 22 }, defaultLayer = new LayerIndex { intVal = 0 };
    }

    // Finds hurt boxes of the wanted teams within a distance and a cone, in line of sight of the world.
    public sealed class BullseyeSearch
    {
        public enum SortMode { None, Distance, Angle, DistanceAndAngle }
        public Vector3 searchOrigin, searchDirection; public float maxDistanceFilter = float.PositiveInfinity, maxAngleFilter = 180, minDistanceFilter;
        public bool filterByLoS = true; public TeamMask teamMaskFilter; public SortMode sortMode = SortMode.Distance;
        List<HurtBox> candidates = new List<HurtBox>();
        public void RefreshCandidates()
        {
            candidates = UnityEngine.Object.FindObjectsOfType<HurtBox>().Where(h => h.healthComponent && h.healthComponent.body && h.healthComponent.body.teamComponent &&
                teamMaskFilter.HasTeam(h.healthComponent.body.teamComponent.teamIndex)).Where(h =>
                {
                    var to = h.transform.position - searchOrigin; var d = to.magnitude;
                    if (d > maxDistanceFilter || d < minDistanceFilter || Vector3.Angle(searchDirection, to) > maxAngleFilter && d > 1e-3f) return false;
                    return !filterByLoS || !Physics.Raycast(searchOrigin, to, out var hit, d, LayerIndex.world.mask, QueryTriggerInteraction.Ignore);
                }).ToList();
            if (sortMode == SortMode.Angle) candidates = candidates.OrderBy(h => Vector3.Angle(searchDirection, h.transform.position - searchOrigin)).ToList();
            else if (sortMode != SortMode.None) candidates = candidates.OrderBy(h => (h.transform.position - searchOrigin).sqrMagnitude).ToList();
        }
        public IEnumerable<HurtBox> GetResults() => candidates;
    }

    // Casts a ray from its origin and hurts the first enemy hurt box on it, unless the world is nearer.
    public sealed class BulletAttack
    {
        public static readonly List<(string owner, string tracer, float damage)> Fired = new List<(string, string, float)>();
        public GameObject owner, tracerEffectPrefab, weapon; public Vector3 origin, aimVector;
        public float damage, force, procCoefficient = 1, maxDistance = 1000, radius; public bool isCrit; public string muzzleName;
        [MethodImpl(MethodImplOptions.NoInlining)]
        public void Fire() => On.RoR2.BulletAttack.fire.Wrap<On.RoR2.BulletAttack.orig_Fire>(s => s.FireCore(), (h, o) => s => h(o, s))(this);
        /// <summary>
        /// Only the nearest enemy hurt box on the ray is hurt. Force, weapon, muzzle and tracer are
        /// not used here, unlike the game's bullet attack.
        /// </summary>
        void FireCore()
        {
            Fired.Add((owner ? owner.name : "", tracerEffectPrefab ? tracerEffectPrefab.name : "", damage));
            var team = owner && owner.GetComponent<TeamComponent>() ? owner.GetComponent<TeamComponent>().teamIndex : TeamIndex.None;
            Physics.Raycast(origin, aimVector, out var wall, maxDistance, LayerIndex.world.mask, QueryTriggerInteraction.Ignore);
            float limit = wall.collider ? wall.distance : maxDistance;
            var target = UnityEngine.Object.FindObjectsOfType<HurtBox>().Where(h => h.healthComponent && h.healthComponent.alive && h.healthComponent.gameObject != owner)
                .Where(h => !(h.healthComponent.body && h.healthComponent.body.teamComponent && !TeamManager.IsTeamEnemy(team, h.healthComponent.body.teamComponent.teamIndex)))
                .Select(h => (h, d: Along(h))).Where(p => p.d >= 0 && p.d <= limit).OrderBy(p => p.d).Select(p => p.h).FirstOrDefault();
            if (target) target.healthComponent.TakeDamage(new DamageInfo { attacker = owner, inflictor = owner, damage = damage, crit = isCrit, procCoefficient = procCoefficient, position = target.transform.position });
        }
        // Distance along the ray to a hurt box it passes within a metre of, or -1.
        float Along(HurtBox h)
        {
            var dir = aimVector.normalized; var to = h.transform.position + Vector3.up - origin; var t = Vector3.Dot(to, dir);
            return t >= 0 && (to - dir * t).magnitude <= 1 + radius ? t : -1;
        }
    }

    public sealed class EffectData
    {
        public Vector3 origin, start; public float genericFloat; public GameObject rootObject; GameObject networked;
        public void SetNetworkedObjectReference(GameObject g) => networked = g;
        public GameObject ResolveNetworkedObjectReference() => networked;
    }
    public sealed class EffectComponent : MonoBehaviour { public EffectData effectData; }
    public sealed class VFXAttributes : MonoBehaviour { }
    public sealed class EffectDef { public GameObject prefab; public EffectDef(GameObject prefab) { this.prefab = prefab; } }
    public static class EffectManager
    {
        public static readonly List<string> Spawned = new List<string>();
        /// <summary>
        /// The transmit flag is ignored, so the effect is only made locally and is never sent over
        /// the network as the game does.
        /// </summary>
        public static void SpawnEffect(GameObject prefab, EffectData data, bool transmit)
        {
            if (!prefab) return;
            Spawned.Add(prefab.name);
            var effect = UnityEngine.Object.Instantiate(prefab, data.origin, Quaternion.identity);
            effect.SetActive(true);
            effect.GetComponent<EffectComponent>().effectData = data;
        }
    }

    public sealed class GlobalEventManager
    {
        public static readonly GlobalEventManager instance = new GlobalEventManager();
        public int hitsOnEnemies, hitsOnAll;
        /// <summary>
        /// This only counts the call, while the game runs its on-hit item effects here.
        /// </summary>
        public void OnHitEnemy(DamageInfo info, GameObject victim) => hitsOnEnemies++;
        public void OnHitAll(DamageInfo info, GameObject victim) => hitsOnAll++;
    }

    public static class TeleportHelper
    {
        // A body its player's client controls is moved on that client as well.
        public static void TeleportGameObject(GameObject g, Vector3 position) { g.transform.position = position; if (LocalClient.Copy(g) is { } copy) copy.transform.position = position; }
        public static void TeleportBody(CharacterBody body, Vector3 footPosition) => TeleportGameObject(body.gameObject, footPosition);
    }

    public static class Util
    {
        public static GameObject FindNetworkObject(NetworkInstanceId id) => NetworkServer.FindLocalObject(id);
        public static Quaternion QuaternionSafeLookRotation(Vector3 forward) => forward.sqrMagnitude > 1e-10f ? Quaternion.LookRotation(forward) : Quaternion.identity;
        static readonly System.Random random = new System.Random(1);
        /// <summary>
        /// The master's luck is not counted, unlike the game. Rolls come from a generator seeded
        /// with 1, so each run gives the same sequence of results.
        /// </summary>
        public static bool CheckRoll(float percentChance, CharacterMaster master = null) => percentChance > 0 && random.NextDouble() * 100 < percentChance;
    }

    public static class Language
    {
        public static readonly Dictionary<string, string> strings = new Dictionary<string, string>();
        public static string GetString(string token) => token != null && strings.TryGetValue(token, out var s) ? s : token;
    }

    public sealed class UnlockableDef : ScriptableObject { }
    public sealed class SurvivorDef : ScriptableObject
    {
        public string cachedName, displayNameToken, descriptionToken, outroFlavorToken, mainEndingEscapeFailureFlavorToken;
        public GameObject bodyPrefab, displayPrefab; public float desiredSortPosition; public UnlockableDef unlockableDef; public Color primaryColor;
    }

    public static class RoR2Application
    {
        public static event Action onLoad;
        // The game calls this once its content has loaded.
        public static void Loaded() => onLoad?.Invoke();
    }
}

namespace RoR2.UI
{
    public sealed class PauseScreenController : MonoBehaviour
    {
        // Opens the pause screen as Escape does, through the game's InstantiatePauseScreen.
        [MethodImpl(MethodImplOptions.NoInlining)]
        public static GameObject InstantiatePauseScreen(bool minimal) =>
            On.RoR2.UI.PauseScreenController.instantiatePauseScreen.Wrap<On.RoR2.UI.PauseScreenController.orig_InstantiatePauseScreen>(m => new GameObject("PauseScreen", typeof(PauseScreenController)), (h, o) => m => h(o, m))(minimal);
    }
}

namespace RoR2.Projectile
{
    public struct FireProjectileInfo { public GameObject projectilePrefab, target, owner; public Vector3 position; public Quaternion rotation; public float damage, force; public bool crit; }
    public sealed class ProjectileManager
    {
        public static readonly ProjectileManager instance = new ProjectileManager();
        public readonly List<FireProjectileInfo> Fired = new List<FireProjectileInfo>();
        /// <summary>
        /// This only records the request and spawns no projectile, unlike the game.
        /// </summary>
        public void FireProjectile(FireProjectileInfo info) => Fired.Add(info);
    }
}

namespace RoR2.ConVar { public abstract class BaseConVar { } }
namespace RoR2.Navigation { public sealed class NodeGraph { } }
namespace RoR2.Networking { public sealed class NetworkManagerSystem { } }
namespace RoR2.CharacterAI { public sealed class BaseAI { } }
namespace BepInEx.Configuration { public sealed class ConfigFile { } }
