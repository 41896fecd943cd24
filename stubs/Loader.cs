// Stand-ins for the mod loader (BepInEx: plugins, their attributes and logger), the modding API
// (R2API: prefab cloning, language tokens, network compatibility) and the required mod
// EthranetExplorer (the members MICRO calls: its assets and computer model, browsing state,
// utility protection, desktop labels and cursor, digital projectile profiles).
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using RoR2;
using UnityEngine;

namespace BepInEx
{
    [AttributeUsage(AttributeTargets.Class)]
    public sealed class BepInPlugin : Attribute { public readonly string GUID, Name, Version; public BepInPlugin(string guid, string name, string version) { GUID = guid; Name = name; Version = version; } }
    [AttributeUsage(AttributeTargets.Class, AllowMultiple = true)]
    public sealed class BepInDependency : Attribute
    {
        [Flags] public enum DependencyFlags { HardDependency = 1, SoftDependency = 2 }
        public readonly string DependencyGUID; public readonly DependencyFlags Flags; public readonly string MinimumVersion;
        public BepInDependency(string guid, DependencyFlags flags = DependencyFlags.HardDependency) { DependencyGUID = guid; Flags = flags; }
        public BepInDependency(string guid, string minimumVersion) { DependencyGUID = guid; MinimumVersion = minimumVersion; Flags = DependencyFlags.HardDependency; }
    }
    public abstract class BaseUnityPlugin : MonoBehaviour
    {
        protected BaseUnityPlugin() { var info = GetType().GetCustomAttributes(typeof(BepInPlugin), false).OfType<BepInPlugin>().FirstOrDefault(); Logger = new Logging.ManualLogSource(info?.Name ?? GetType().Name); }
        public Logging.ManualLogSource Logger { get; }
    }
}
namespace BepInEx.Logging
{
    public sealed class ManualLogSource
    {
        public static readonly List<string> All = new List<string>();
        public readonly string SourceName;
        public ManualLogSource(string name) { SourceName = name; }
        /// <summary>
        /// Log lines only go into the static All list. BepInEx's ManualLogSource instead raises a
        /// log event for its listeners, such as the console and the log file.
        /// </summary>
        public void LogInfo(object data) => All.Add("[Info   :" + SourceName + "] " + data);
        public void LogWarning(object data) => All.Add("[Warning:" + SourceName + "] " + data);
        public void LogError(object data) => All.Add("[Error  :" + SourceName + "] " + data);
    }
}

namespace BepInEx.Bootstrap
{
    // Starts a plugin as the mod loader does: on a game object of its own that lives across scenes.
    public static class Chainloader
    {
        /// <summary>
        /// This starts only the given plugin type. It does not scan the plugins folder or check
        /// BepInDependency attributes, both of which BepInEx's chainloader does before creating
        /// plugins.
        /// </summary>
        public static T Load<T>() where T : BaseUnityPlugin { var host = new GameObject("BepInEx_Manager"); UnityEngine.Object.DontDestroyOnLoad(host); return host.AddComponent<T>(); }
    }
}

namespace R2API
{
    public static class PrefabAPI
    {
        /// <summary>
        /// registerNetwork is ignored here, whereas R2API registers the clone for networking when
        /// it is true.
        /// </summary>
        public static GameObject InstantiateClone(GameObject source, string name, bool registerNetwork = true)
        {
            Engine.keepPrefab = true;
            try { var copy = UnityEngine.Object.Instantiate(source); copy.name = name; return copy; }
            finally { Engine.keepPrefab = false; }
        }
    }
    public static class LanguageAPI { public static void Add(string token, string text) => Language.strings[token] = text; }
}
namespace R2API.Utils
{
    public enum CompatibilityLevel { NoNeedForSync, EveryoneMustHaveMod }
    public enum VersionStrictness { DifferentModVersionsAreOk, EveryoneNeedSameModVersion }
    [AttributeUsage(AttributeTargets.Class)]
    public sealed class NetworkCompatibility : Attribute { public NetworkCompatibility(CompatibilityLevel level, VersionStrictness strictness) { } }
}

namespace EthranetExplorer
{
    public enum DigitalWeaponKind { Cursor, Toolbar }
    public sealed class DigitalProjectileProfile
    {
        public readonly string Id; public readonly DigitalWeaponKind Kind; public readonly Sprite Icon; public readonly GameObject ProjectilePrefab, TracerPrefab;
        public readonly Action<CharacterBody, HealthComponent, DamageInfo> ContactEffect;
        public DigitalProjectileProfile(string id, DigitalWeaponKind kind, Sprite icon, GameObject projectilePrefab, GameObject tracerPrefab, Action<CharacterBody, HealthComponent, DamageInfo> contactEffect)
        { Id = id; Kind = kind; Icon = icon; ProjectilePrefab = projectilePrefab; TracerPrefab = tracerPrefab; ContactEffect = contactEffect; }
    }
    // Profiles by kind; a master uses the first registered of a kind unless it selected another.
    public static class DigitalProjectiles
    {
        static readonly List<DigitalProjectileProfile> profiles = new List<DigitalProjectileProfile>();
        static readonly Dictionary<(CharacterMaster, DigitalWeaponKind), string> selected = new Dictionary<(CharacterMaster, DigitalWeaponKind), string>();
        public static void Register(DigitalProjectileProfile profile) { profiles.RemoveAll(p => p.Id == profile.Id); profiles.Add(profile); }
        public static void Select(CharacterMaster master, DigitalWeaponKind kind, string id) => selected[(master, kind)] = id;
        public static DigitalProjectileProfile Get(CharacterMaster master, DigitalWeaponKind kind) =>
            master && selected.TryGetValue((master, kind), out var id) ? profiles.FirstOrDefault(p => p.Id == id) : profiles.FirstOrDefault(p => p.Kind == kind);
    }
    // While it lives, item attacks are not triggered for the body's hits.
    public sealed class ItemAttackScope : IDisposable
    {
        public static readonly HashSet<CharacterBody> Active = new HashSet<CharacterBody>();
        readonly CharacterBody body;
        public ItemAttackScope(CharacterBody body) { this.body = body; Active.Add(body); }
        public void Dispose() => Active.Remove(body);
    }
    // While it lives, the local user's input goes to the desktop rather than to the body.
    public sealed class DesktopInputScope : IDisposable
    {
        public static int Open;
        public DesktopInputScope(LocalUser user) { Open++; }
        public void Dispose() => Open--;
    }
    public static class DesktopUI
    {
        static Texture2D cursor;
        public static Texture2D Cursor { get { if (!cursor) cursor = new Texture2D(24, 30) { name = "EthranetCursor" }; return cursor; } }
        public static void Label(Rect rect, string text, int fontSize, Color? color, TextAnchor alignment) => GUI.Label(rect, text);
    }
    public static class Ethranet
    {
        public static EquipmentIndex PortableComputerIndex = (EquipmentIndex)100;
        static readonly HashSet<CharacterBody> protectedBodies = new HashSet<CharacterBody>();
        static Sprite icon;
        public static Sprite ComputerIcon => icon ? icon : icon = Sprite.Create(new Texture2D(32, 32) { name = "EthranetComputerIcon" }, new Rect(0, 0, 32, 32), new Vector2(.5f, .5f));
        public static IEnumerator EnsureAssets() { yield return null; }
        // EthranetExplorer's own browser is not part of this stand-in, so no body browses in it.
        public static bool IsBrowsing(CharacterBody body) => false;
        public static bool HasUtilityProtection(CharacterBody body) => body && protectedBodies.Contains(body);
        public static void SetUtilityProtection(CharacterBody body, bool value) { if (!body) return; if (value) protectedBodies.Add(body); else protectedBodies.Remove(body); }
        // A box-shaped computer: a mesh filter and a renderer under the parent.
        public static GameObject CreateComputerModel(Transform parent)
        {
            var computer = new GameObject("EthranetComputer"); computer.transform.SetParent(parent, false);
            var mesh = new Mesh { name = "EthranetComputerMesh" };
            mesh.vertices = new[] { new Vector3(-.5f, 0, -.4f), new Vector3(.5f, 0, -.4f), new Vector3(.5f, .8f, .4f), new Vector3(-.5f, .8f, .4f) };
            mesh.SetTriangles(new[] { 0, 1, 2, 0, 2, 3 }, 0);
            computer.AddComponent<MeshFilter>().sharedMesh = mesh;
            computer.AddComponent<MeshRenderer>().sharedMaterial = new Material((Shader)null) { name = "EthranetComputer" };
            return computer;
        }
    }
}
