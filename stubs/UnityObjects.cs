// Stand-in for the game engine (UnityEngine): objects, game objects, components and transforms, and
// the frame loop that calls the message methods (Awake, OnEnable, Start, FixedUpdate, Update,
// LateUpdate, OnGUI, OnDisable, OnDestroy) on what is alive. Engine.Frame runs one frame.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;

namespace UnityEngine
{
    [AttributeUsage(AttributeTargets.Class)] public sealed class DefaultExecutionOrder : Attribute { public readonly int order; public DefaultExecutionOrder(int order) { this.order = order; } }
    [AttributeUsage(AttributeTargets.Field)] public sealed class SerializeField : Attribute { }

    public class Object
    {
        static int nextId;
        readonly int id = ++nextId;
        internal bool destroyed;
        public string name { get; set; } = "";
        public int GetInstanceID() => id;
        public override string ToString() => name + " (" + GetType().Name + ")";
        public static implicit operator bool(Object o) => !ReferenceEquals(o, null) && !o.destroyed;
        public static bool operator ==(Object a, Object b) => (a ? a : null) is var x && (b ? b : null) is var y && ReferenceEquals(x, y);
        public static bool operator !=(Object a, Object b) => !(a == b);
        public override bool Equals(object o) => ReferenceEquals(this, o);
        public override int GetHashCode() => id;
        public static void Destroy(Object o) { if (o) Engine.destroyQueue.Add(o); }
        /// <summary>
        /// The delay is ignored here, so the object is queued like a plain Destroy and goes at the
        /// end of the frame; Unity waits the given seconds first.
        /// </summary>
        public static void Destroy(Object o, float delay) => Destroy(o);
        public static void DestroyImmediate(Object o) { if (o) o.Kill(); }
        internal virtual void Kill() => destroyed = true;
        /// <summary>
        /// This does nothing in this stub; in Unity it moves the object's root into a scene that
        /// survives scene loads.
        /// </summary>
        public static void DontDestroyOnLoad(Object o) { }
        /// <summary>
        /// For a component, Duplicate only copies that one component object with a fresh id, still
        /// pointing at the same game object. The overloads with a parent or a position then leave
        /// it unparented and unplaced. Unity instead clones the component's whole game object and
        /// returns the matching component of the copy.
        /// </summary>
        public static T Instantiate<T>(T original) where T : Object => (T)original.Duplicate();
        public static T Instantiate<T>(T original, Transform parent) where T : Object =>
            original is GameObject g ? (T)(Object)GameObject.Clone(g, parent, new Dictionary<Object, Object>(), true) : Instantiate(original);
        public static T Instantiate<T>(T original, Vector3 position, Quaternion rotation) where T : Object
        {
            var copy = Instantiate(original);
            if (copy is GameObject g) { g.transform.position = position; g.transform.rotation = rotation; }
            return copy;
        }
        protected internal virtual Object Duplicate()
        {
            var copy = (Object)MemberwiseClone();
            typeof(Object).GetField("id", BindingFlags.Instance | BindingFlags.NonPublic).SetValue(copy, ++nextId);
            return copy;
        }
        public static T[] FindObjectsOfType<T>() where T : class => Engine.Live().Where(g => g.activeInHierarchy).SelectMany(g => g.components).OfType<T>().ToArray();
        public static T FindObjectOfType<T>() where T : class => FindObjectsOfType<T>().FirstOrDefault();
    }

    public class ScriptableObject : Object
    {
        public static T CreateInstance<T>() where T : ScriptableObject => (T)CreateInstance(typeof(T));
        public static ScriptableObject CreateInstance(Type type) { var o = (ScriptableObject)Activator.CreateInstance(type, true); o.name = ""; return o; }
    }

    public sealed class GameObject : Object
    {
        internal readonly List<Component> components = new List<Component>();
        // Prefabs are assets: they are never ticked and their components are not woken.
        internal bool isPrefab;
        // Whose object this is once a client runs in this process: 0 the process's own, 1 the
        // server's, 2 the client's copies.
        internal int world = Engine.world;
        bool active = true;
        public int layer;
        public GameObject() : this("New Game Object") { }
        public GameObject(string name)
        {
            this.name = name; isPrefab = Engine.buildingPrefabs;
            components.Add(new Transform { gameObject = this });
            Engine.all.Add(this);
        }
        public GameObject(string name, params Type[] types) : this(name) { foreach (var t in types) AddComponent(t); }
        public Transform transform => (Transform)components[0];
        public GameObject gameObject => this;
        public bool activeSelf => active;
        public bool activeInHierarchy => active && !destroyed && (transform.parent == null || transform.parent.gameObject.activeInHierarchy);
        public void SetActive(bool value)
        {
            if (active == value) return;
            bool was = activeInHierarchy; active = value;
            if (!isPrefab && was != activeInHierarchy) foreach (var g in Hierarchy()) foreach (var b in g.components.OfType<Behaviour>().ToArray()) if (value) b.Wake(); else if (b.enabled) Engine.Send(b, "OnDisable");
        }
        internal IEnumerable<GameObject> Hierarchy() { yield return this; foreach (Transform c in transform) foreach (var g in c.gameObject.Hierarchy()) yield return g; }
        public T AddComponent<T>() where T : Component => (T)AddComponent(typeof(T));
        public Component AddComponent(Type type)
        {
            var c = (Component)Activator.CreateInstance(type, true);
            c.gameObject = this; c.name = name; components.Add(c);
            if (c is Behaviour b && !isPrefab && activeInHierarchy) b.Wake();
            return c;
        }
        public T GetComponent<T>() => components.Where(c => !c.destroyed).OfType<T>().FirstOrDefault();
        public Component GetComponent(Type type) => components.FirstOrDefault(c => !c.destroyed && type.IsInstanceOfType(c));
        public T[] GetComponents<T>() => components.Where(c => !c.destroyed).OfType<T>().ToArray();
        public T GetComponentInChildren<T>(bool includeInactive = false) => GetComponentsInChildren<T>(includeInactive).FirstOrDefault();
        public T[] GetComponentsInChildren<T>(bool includeInactive = false) =>
            Hierarchy().Where(g => includeInactive || g.activeInHierarchy).SelectMany(g => g.GetComponents<T>()).ToArray();
        public T GetComponentInParent<T>() { for (var t = transform; t; t = t.parent) { var c = t.gameObject.GetComponent<T>(); if (c != null) return c; } return default; }
        internal override void Kill()
        {
            if (destroyed) return;
            foreach (Transform child in transform.Children.ToArray()) child.gameObject.Kill();
            foreach (var c in components.ToArray()) c.Kill();
            base.Kill();
            if (transform.parent) transform.parent.Children.Remove(transform);
        }
        protected internal override Object Duplicate() => Clone(this, null, new Dictionary<Object, Object>(), true);

        // Copies a hierarchy as the engine does: each component is made anew (its field initialisers
        // run) and its public and [SerializeField] fields are copied, with references to objects
        // inside the copied hierarchy pointed at their copies.
        internal static GameObject Clone(GameObject source, Transform parent, Dictionary<Object, Object> map, bool root)
        {
            var copy = new GameObject(source.name + (root ? "(Clone)" : "")) { active = source.active, layer = source.layer, isPrefab = true };
            map[source] = copy; map[source.transform] = copy.transform;
            copy.transform.SetParent(parent, false);
            copy.transform.localPosition = source.transform.localPosition; copy.transform.localRotation = source.transform.localRotation; copy.transform.localScale = source.transform.localScale;
            foreach (var c in source.components.Skip(1).Where(c => !c.destroyed))
            {
                var n = (Component)Activator.CreateInstance(c.GetType(), true);
                n.gameObject = copy; n.name = copy.name; copy.components.Add(n); map[c] = n;
            }
            foreach (Transform child in source.transform) Clone(child.gameObject, copy.transform, map, false);
            if (root)
            {
                foreach (var pair in map.ToArray()) if (pair.Key is Component from && !(from is Transform)) CopyFields(from, (Component)pair.Value, map);
                if (!source.isPrefab || !Engine.keepPrefab) foreach (var g in copy.Hierarchy()) g.isPrefab = false;
                if (!copy.isPrefab) copy.WakeAll();
            }
            return copy;
        }
        // Points references to objects that have copies at those copies.
        internal static void Relink(Component c, Dictionary<Object, Object> copies)
        {
            for (var t = c.GetType(); t != null && t != typeof(Component); t = t.BaseType)
                foreach (var f in t.GetFields(BindingFlags.Instance | BindingFlags.Public | BindingFlags.NonPublic | BindingFlags.DeclaredOnly))
                    if (!f.IsInitOnly && f.GetValue(c) is Object o && copies.TryGetValue(o, out var copy) && f.FieldType.IsInstanceOfType(copy)) f.SetValue(c, copy);
        }
        internal void WakeAll() { if (activeInHierarchy) foreach (var g in Hierarchy().ToArray()) if (g.activeInHierarchy) foreach (var b in g.components.OfType<Behaviour>().ToArray()) b.Wake(); }
        static void CopyFields(object from, object to, Dictionary<Object, Object> map)
        {
            for (var t = from.GetType(); t != null && t != typeof(Component); t = t.BaseType)
                foreach (var f in t.GetFields(BindingFlags.Instance | BindingFlags.Public | BindingFlags.NonPublic | BindingFlags.DeclaredOnly))
                    if (!f.IsInitOnly && (f.IsPublic || f.IsDefined(typeof(SerializeField))) && !f.IsDefined(typeof(NonSerializedAttribute)))
                        f.SetValue(to, Remap(f.GetValue(from), map));
        }
        static object Remap(object value, Dictionary<Object, Object> map)
        {
            if (value is Object o) return map.TryGetValue(o, out var n) ? n : o;
            if (value is Array a && !a.GetType().GetElementType().IsPrimitive)
            {
                var copy = (Array)a.Clone();
                for (int i = 0; i < copy.Length; i++) copy.SetValue(Remap(copy.GetValue(i), map), i);
                return copy;
            }
            if (value != null && value.GetType().IsValueType && !value.GetType().IsPrimitive && !value.GetType().IsEnum && value.GetType().Namespace != "UnityEngine")
            {
                var boxed = value;
                foreach (var f in value.GetType().GetFields(BindingFlags.Instance | BindingFlags.Public)) f.SetValue(boxed, Remap(f.GetValue(boxed), map));
                return boxed;
            }
            return value;
        }
    }

    public class Component : Object
    {
        public GameObject gameObject { get; internal set; }
        public new string name { get => gameObject.name; set => gameObject.name = value; }
        public Transform transform => gameObject.transform;
        /// <summary>
        /// Every component reports "Untagged" here and the tag cannot be set; in Unity the tag is
        /// the game object's own and can be assigned.
        /// </summary>
        public string tag => "Untagged";
        public T GetComponent<T>() => gameObject.GetComponent<T>();
        public Component GetComponent(Type type) => gameObject.GetComponent(type);
        public T[] GetComponents<T>() => gameObject.GetComponents<T>();
        public T GetComponentInChildren<T>(bool includeInactive = false) => gameObject.GetComponentInChildren<T>(includeInactive);
        public T[] GetComponentsInChildren<T>(bool includeInactive = false) => gameObject.GetComponentsInChildren<T>(includeInactive);
        public T GetComponentInParent<T>() => gameObject.GetComponentInParent<T>();
        internal override void Kill()
        {
            if (destroyed) return;
            if (this is Behaviour b && b.awake && !gameObject.isPrefab) { if (b.enabled && gameObject.activeInHierarchy) Engine.Send(b, "OnDisable"); Engine.Send(b, "OnDestroy"); }
            base.Kill();
        }
    }

    public class Behaviour : Component
    {
        bool on = true;
        internal bool awake, started;
        public bool enabled
        {
            get => on;
            set
            {
                if (on == value) return; on = value;
                if (!awake || gameObject.isPrefab || !gameObject.activeInHierarchy) return;
                Engine.Send(this, value ? "OnEnable" : "OnDisable");
            }
        }
        internal void Wake()
        {
            if (destroyed) return;
            if (!awake) { awake = true; Engine.Send(this, "Awake"); }
            if (on && !destroyed) Engine.Send(this, "OnEnable");
        }
    }

    public class MonoBehaviour : Behaviour { }

    public sealed class Transform : Component, IEnumerable
    {
        internal readonly List<Transform> Children = new List<Transform>();
        Transform parentTransform;
        public Vector3 localPosition = Vector3.zero;
        public Quaternion localRotation = Quaternion.identity;
        public Vector3 localScale = Vector3.one;
        public Transform parent { get => parentTransform; set => SetParent(value, true); }
        public Transform root => parentTransform ? parentTransform.root : this;
        public IEnumerator GetEnumerator() => Children.ToList().GetEnumerator();
        public void SetParent(Transform p, bool worldPositionStays = true)
        {
            Vector3 position = this.position; Quaternion rotation = this.rotation;
            if (parentTransform) parentTransform.Children.Remove(this);
            parentTransform = p; if (p) p.Children.Add(this);
            if (worldPositionStays) { this.position = position; this.rotation = rotation; }
        }
        public Matrix4x4 localToWorldMatrix => (parentTransform ? parentTransform.localToWorldMatrix : Matrix4x4.identity) * Matrix4x4.TRS(localPosition, localRotation, localScale);
        public Matrix4x4 worldToLocalMatrix => localToWorldMatrix.inverse;
        public Vector3 position
        {
            get => parentTransform ? parentTransform.localToWorldMatrix.MultiplyPoint3x4(localPosition) : localPosition;
            set => localPosition = parentTransform ? parentTransform.worldToLocalMatrix.MultiplyPoint3x4(value) : value;
        }
        public Quaternion rotation
        {
            get => parentTransform ? parentTransform.rotation * localRotation : localRotation;
            set => localRotation = parentTransform ? Quaternion.Inverse(parentTransform.rotation) * value : value;
        }
        public Vector3 lossyScale => parentTransform ? Vector3.Scale(parentTransform.lossyScale, localScale) : localScale;
        public Vector3 forward { get => rotation * Vector3.forward; set => rotation = Quaternion.LookRotation(value); }
        public Vector3 up => rotation * Vector3.up;
        public Vector3 right => rotation * Vector3.right;
        public Vector3 TransformPoint(Vector3 p) => localToWorldMatrix.MultiplyPoint3x4(p);
        public Vector3 TransformVector(Vector3 v) => localToWorldMatrix.MultiplyVector(v);
        public new string name { get => gameObject.name; set => gameObject.name = value; }
    }

    public static class Time
    {
        /// <summary>
        /// Only fixed steps move time here, setting it to fixedTime. So in a frame with no fixed
        /// step, Update sees the previous value. Unity's Time.time also advances every frame.
        /// </summary>
        public static float time, fixedTime, unscaledTime, deltaTime = .02f, fixedDeltaTime = .02f, unscaledDeltaTime = .02f;
        public static int frameCount;
    }

    // The frame loop. Engine.Frame(seconds) runs the fixed steps due, then Update, LateUpdate and
    // OnGUI (for each recorded GUI event), then destroys what was destroyed during the frame.
    public static class Engine
    {
        internal static readonly List<GameObject> all = new List<GameObject>();
        internal static readonly List<Object> destroyQueue = new List<Object>();
        internal static bool keepPrefab;
        // While the game builds its assets, new objects are prefabs.
        public static bool buildingPrefabs;
        static float fixedDebt;
        static readonly Dictionary<(Type, string), MethodInfo> methods = new Dictionary<(Type, string), MethodInfo>();
        // With a client in this process (split), the server's objects and the client's run and are
        // seen apart; the process's own objects belong to the client.
        internal static bool split;
        internal static int world;
        internal static IEnumerable<GameObject> Live() { all.RemoveAll(g => g.destroyed); return all.Where(g => !g.isPrefab && (!split || g.world == world || world == 2 && g.world == 0)).ToArray(); }
        // Runs an action as the server: its objects, and NetworkServer.active.
        public static void OnServer(Action action) => In(1, action);
        // Runs an action in a world: its objects, and NetworkServer.active unless it is the client's.
        internal static void In(int side, Action action)
        {
            var (was, active) = (world, Networking.NetworkServer.active); world = side; Networking.NetworkServer.active = side != 2;
            try { action(); } finally { world = was; Networking.NetworkServer.active = active; }
        }
        internal static void Send(Behaviour b, string message)
        {
            var type = b.GetType();
            if (!methods.TryGetValue((type, message), out var m))
            {
                for (var t = type; t != null && m == null; t = t.BaseType)
                    m = t.GetMethod(message, BindingFlags.Instance | BindingFlags.Public | BindingFlags.NonPublic | BindingFlags.DeclaredOnly, null, Type.EmptyTypes, null);
                methods[(type, message)] = m;
            }
            if (m == null) return;
            try { m.Invoke(b, null); }
            catch (TargetInvocationException e) { Debug.LogException(e.InnerException); }
        }
        static int Order(Behaviour b) => b.GetType().GetCustomAttribute<DefaultExecutionOrder>()?.order ?? 0;
        static List<Behaviour> Running() => Live().Where(g => g.activeInHierarchy).SelectMany(g => g.components).OfType<Behaviour>()
            .Where(b => b.enabled && b.awake && !b.destroyed).OrderBy(Order).ToList();
        static void Each(string message) { foreach (var b in Running()) if (!b.destroyed && b.enabled && b.gameObject.activeInHierarchy) Send(b, message); }
        // Runs one frame of the given length in seconds.
        public static void Frame(float seconds = .02f)
        {
            if (!split) { Run(seconds, true); return; }
            var (debt, fixedTime, unscaled, frames) = (fixedDebt, Time.fixedTime, Time.unscaledTime, Time.frameCount);
            OnServer(() => Run(seconds, false));
            Networking.LocalClient.SyncDown();
            (fixedDebt, Time.fixedTime, Time.unscaledTime, Time.frameCount) = (debt, fixedTime, unscaled, frames);
            Run(seconds, true);
            Networking.LocalClient.SyncUp();
        }
        // One side's frame; the last side draws the GUI and ends the frame's input.
        static void Run(float seconds, bool last)
        {
            foreach (var b in Running()) if (!b.started) { b.started = true; Send(b, "Start"); }
            fixedDebt += seconds;
            while (fixedDebt >= Time.fixedDeltaTime - 1e-6f)
            {
                fixedDebt -= Time.fixedDeltaTime; Time.fixedTime += Time.fixedDeltaTime; Time.time = Time.fixedTime;
                Time.deltaTime = Time.fixedDeltaTime;
                Each("FixedUpdate");
                Flush();
            }
            Time.deltaTime = Time.unscaledDeltaTime = seconds; Time.unscaledTime += seconds; Time.frameCount++;
            Each("Update"); Each("LateUpdate");
            if (last) { GUI.Frame(() => Each("OnGUI")); Input.EndFrame(); }
            Flush();
        }
        public static void Flush() { foreach (var o in destroyQueue.ToArray()) o.Kill(); destroyQueue.Clear(); }
    }

    public static class Debug
    {
        public static readonly List<string> Messages = new List<string>();
        /// <summary>
        /// Messages are only collected in Messages for tests to read; Unity writes them to the
        /// console and the player log.
        /// </summary>
        public static void Log(object m) => Messages.Add(m?.ToString());
        public static void LogWarning(object m) => Messages.Add("Warning: " + m);
        public static void LogError(object m) => Messages.Add("Error: " + m);
        public static void LogException(Exception e) => Messages.Add("Exception: " + e);
    }

    public static class Application { public static bool isFocused = true; }
}
